' Lets the user open a cfg or hdr file, lists its analog channel names in a ListView, and writes
' edited names back either to that file or to every cfg file in its folder. ReadSignalNames fills
' AnalogData and SavedSignalName from the file. After that, the list holds the live names: the
' selection handler loads the chosen name into the text box, and TextChanged writes edits back
' into the list. Both save routines pair list row i with AnalogData(i), rebuild the line from the
' channel number, the edited name and the stored rest of the line, and hand it to ReplaceItem with
' the old number-and-name text. A file must be opened before either save does anything.
Imports System.IO

Public Class CfgSignalNames

    ''' <summary>
    ''' Path passed to and filled by the FileBrowser call; it is reset to empty when reading fails,
    ''' and the save routines refuse to run while it is empty.
    ''' </summary>
    Dim CfgFile As String = ""
    Dim CurrentDirectory As String

    ''' <summary>
    ''' Channel count taken from the second line of the file; it bounds how many lines
    ''' ReadSignalNames reads.
    ''' </summary>
    Dim NumberOfChannels As Integer = 0
    ''' <summary>
    ''' Indices 0 to 100 give room for 101 channels, with index i holding channel i+1; SignalName
    ''' keeps the name as read and LineString keeps the rest of the line after the name.
    ''' </summary>
    Dim AnalogData(100) As EditCfgFile
    ''' <summary>
    ''' The name each channel has in CfgFile itself, updated by each save of the current file.
    ''' AnalogData keeps the names as read, which the other cfg files still hold for Save all.
    ''' </summary>
    Dim SavedSignalName(100) As String


    Private Sub CfgSignalNames_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Columns: 

        '   Column No.:             Heading:                Width:              
        '       1                   #                       30
        '       2                   Analog Signal Name      120

        ListView_SignalNames.View = View.Details
        ListView_SignalNames.Columns.Add("#", 30, HorizontalAlignment.Left)
        ListView_SignalNames.Columns.Add("Analog Signal Name", 120, HorizontalAlignment.Left)

    End Sub

   
    Private Sub OpenCfgFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenCfgFileToolStripMenuItem.Click
        '****************************************************************************************************
        '
        '   Function: OpenCfgFileToolStripMenuItem_Click
        '
        '   Object:   To open a cfg file and show its analog signal names
        '   Input:    none
        '   Return:   none - errors are shown in a message box
        '
        '   Called from:             File\Open Cfg File menu item
        '
        '****************************************************************************************************


        Dim Msg As Object
        Dim Reply As Windows.Forms.DialogResult
        Dim i As Integer

        Try

            '-------------------------------------------------- OPEN CFG FILE --------------------------------

            Msg = frmMain.FileBrowser("Open Cfg File", "Cfg files (*.cfg)|*.cfg|Hdr files (*.hdr)|*.hdr|All files |*.*", "", CfgFile, Reply)

            If Msg <> "OK" Then
                MsgBox(Msg, MsgBoxStyle.Exclamation, "Edit Signal Names")
                Exit Sub
            End If
            ' Checked only after Msg is "OK", so a browser error is reported even if the dialog
            ' was cancelled.
            If Reply = Windows.Forms.DialogResult.Cancel Then Exit Sub

            '------------------------------------------------------------------------------------------------

            '-------------------------------------------------- READ SIGNAL NAMES --------------------------

            Msg = ReadSignalNames(NumberOfChannels)

            ' A failed read clears the file name and the list, so neither save can run against
            ' stale data.
            If Msg <> "OK" Then
                CfgFile = ""
                ListView_SignalNames.Items.Clear()
                Me.Text = "Edit Signal Names"
                MsgBox(Msg, MsgBoxStyle.Exclamation, "Edit Signal Names")
                Exit Sub
            End If

            If Reply = Windows.Forms.DialogResult.Cancel Then Exit Sub

            '------------------------------------------------------------------------------------------------

            '-------------------------------------------------- SHOW SIGNAL NAMES --------------------------

            ListView_SignalNames.Items.Clear()

            ' Row i shows number i+1 and AnalogData(i)'s name; both saves rely on row index and
            ' AnalogData index matching.
            For i = 0 To NumberOfChannels - 1
                ListView_SignalNames.Items.Add(i + 1)
                ListView_SignalNames.Items(i).SubItems.Add(AnalogData(i).SignalName)
            Next i

            ' With zero channels Items(0) throws, and the Catch below logs it and shows the
            ' message.
            ListView_SignalNames.Items(0).Focused = True
            ListView_SignalNames.FocusedItem.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)
            TextBox_EditSignalName.Text = ListView_SignalNames.Items(0).SubItems(1).Text
            Me.Text = "Edit Signal Names (" & Path.GetFileName(CfgFile) & ")"

            '------------------------------------------------------------------------------------------------

        Catch ex As System.Exception

            WriteToLogFile(ErrorLogFile, Me.Name & ".OpenCfgFileToolStripMenuItem_Click: " & ex.Message, True)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "DAP 640")

        End Try

    End Sub

    Private Sub TextBox_EditSignalName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_EditSignalName.TextChanged

        Try

            ' Writes every keystroke straight into the focused row, so the list always holds the
            ' names the saves will write; with no focused row the exception is swallowed.
            ListView_SignalNames.FocusedItem.SubItems(1).Text = TextBox_EditSignalName.Text

        Catch ex As Exception

            ' No Items in Listview

        End Try

    End Sub

    Private Sub ListView_SignalNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView_SignalNames.SelectedIndexChanged


        Dim i As Integer

        Try

            ' Setting the text fires TextChanged, which writes the same name back to the focused
            ' row and leaves it unchanged.
            TextBox_EditSignalName.Text = ListView_SignalNames.FocusedItem.SubItems(1).Text

            ' All rows are reset before the focused one is bolded, so only one row is shown bold.
            For i = 0 To ListView_SignalNames.Items.Count - 1
                ListView_SignalNames.Items(i).Font = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
            Next

            ListView_SignalNames.FocusedItem.Font = New Font("Microsoft Sans Serif", 8, FontStyle.Bold)

        Catch ex As Exception

            ' No Item Selected

        End Try

    End Sub

    Private Sub SaveCurrentFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveCurrentFileToolStripMenuItem.Click

        Dim Msg As Object

        Msg = SaveCurrentFile()
        If Msg <> "OK" Then
            MsgBox(Msg, MsgBoxStyle.Exclamation, "Edit Signal Names")
            Exit Sub
        End If

        MsgBox("Data saved to current file !", MsgBoxStyle.Information, "Edit Signal Names")

    End Sub

    Private Sub SaveAllFilesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAllFilesToolStripMenuItem.Click

        Dim Count As Integer = 0
        Dim Msg As Object

        Msg = SaveAllFiles(Count)
        If Msg <> "OK" Then
            MsgBox(Msg, MsgBoxStyle.Exclamation, "Edit Signal Names")
            Exit Sub
        End If

        MsgBox("Data saved to " & Count & " files in current directory !", MsgBoxStyle.Information, "Edit Signal Names")

    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click

        ' Disposing the form closes it without saving any pending edits.
        Me.Dispose()

    End Sub
    Function ReadSignalNames(ByRef NumberOfChannels As Integer) As Object
        '****************************************************************************************************
        '
        '   Function: ReadSignalNames
        '
        '   Object:     To read the analog signal names from the current cfg file
        '
        '   Input:      none (uses CfgFile)
        '   Output:     NumberOfChannels
        '               AnalogData: array containing the signal names and the rest of each line
        '
        '   Return:     "OK" - signal names read
        '               Other - Error message returned, cannot read signal names
        '
        '   Called from:            OpenCfgFileToolStripMenuItem_Click
        '
        '****************************************************************************************************


        Dim FileHandle As Integer
        Dim InLine As String
        Dim Index As Integer
        Dim Ret As Object
        Dim strings() As String
        Dim Items() As Integer

        ' FreeFile gives an unused file number, so this read does not collide with other open
        ' legacy file handles.
        FileHandle = FreeFile()
        InLine = ""
        Index = 0
        ReDim strings(3)
        Ret = "OK"

        Try

            If Not My.Computer.FileSystem.FileExists(CfgFile) Then
                Ret = "File does not exist !"
                Return Ret
            End If

            FileOpen(FileHandle, CfgFile, OpenMode.Input)
            Do While Not EOF(FileHandle)
                Index = Index + 1
                InLine = LineInput(FileHandle)
                ' The second field loses its last character before the implicit Integer
                ' conversion, e.g. "20,16A,4D" gives "16A" and then 16; a non-numeric result
                ' throws and is returned as the message.
                If Index = 2 Then
                    strings = Split(InLine, ",")
                    NumberOfChannels = Mid$(strings(1), 1, strings(1).Length - 1)

                End If
                ' For a channel line such as "1,Ua,A,,kV", the name is "Ua", stored in both arrays
                ' at index 0, and LineString becomes ",A,,kV".
                If Index > 2 Then
                    strings = Split(InLine, ",")
                    AnalogData(Index - 3).SignalName = strings(1)
                    SavedSignalName(Index - 3) = strings(1)
                    AnalogData(Index - 3).LineString = Replace(InLine, Index - 2 & "," & strings(1), "")
                End If
                If Index = NumberOfChannels + 2 Then Exit Do

            Loop
            ' FileClose takes an array of file numbers, so the single handle is wrapped in one.
            ReDim Items(0)
            Items(0) = FileHandle
            FileClose(Items)

        Catch ex As System.Exception

            WriteToLogFile(ErrorLogFile, Me.Name & ".ReadSignalNames: " & ex.Message, True)
            Ret = ex.Message
            ' The handle is also closed on error, so a failed read does not leave the file number
            ' open.
            ReDim Items(0)
            Items(0) = FileHandle
            FileClose(Items)

        End Try

        Return Ret

    End Function
    Private Function SaveCurrentFile() As Object

        Dim strTempFile As String
        Dim Ret As Object
        Dim i As Integer

        Ret = "OK"

        Try

            If CfgFile = "" Then
                Ret = "Open a cfg file first !"
                Return Ret
            End If

            ' The loop stops at the first row ReplaceItem rejects; earlier rows are already
            ' written and their saved names advanced.
            For i = 0 To ListView_SignalNames.Items.Count - 1

                ' The edited text is rebuilt as channel number, edited name and the stored rest of
                ' the line; the other text is channel number and the name last saved to this file.
                strTempFile = ReplaceItem(CfgFile, i + 1 & "," & ListView_SignalNames.Items(i).SubItems(1).Text & AnalogData(i).LineString, i + 1 & "," & SavedSignalName(i))
                If strTempFile <> "OK" Then
                    Ret = strTempFile
                    Return Ret
                End If
                ' Updated only after a successful replace, so the next save of this file searches
                ' for the name now in the file.
                SavedSignalName(i) = ListView_SignalNames.Items(i).SubItems(1).Text

            Next

        Catch ex As System.Exception

            WriteToLogFile(ErrorLogFile, Me.Name & ".SaveCurrentFile: " & ex.Message, True)
            Ret = ex.Message

        End Try

        Return Ret

    End Function
    Private Function SaveAllFiles(ByRef Count As Integer) As Object

        Dim strTempFile As String
        Dim Ret As Object

        Ret = "OK"

        Dim oDir As System.IO.DirectoryInfo
        Dim oFiles() As System.IO.FileInfo
        Dim oFile As System.IO.FileInfo
        Dim i As Integer

        Try

            If CfgFile = "" Then
                Ret = "Open a cfg file first !"
                Return Ret
            End If

            ' Only the folder of the opened file is searched, and subfolders are not included.
            oDir = New System.IO.DirectoryInfo(Path.GetDirectoryName(CfgFile))
            oFiles = oDir.GetFiles

            For Each oFile In oFiles

                ' InStr matches ".CFG" anywhere in the upper-cased name, so a name like
                ' "a.cfg.bak" also counts.
                If InStr(UCase(oFile.Name), ".CFG") Then

                    ' DoEvents keeps the form responsive while many files are processed.
                    System.Windows.Forms.Application.DoEvents()
                    ' Counted before its rows are written, so the caller's total includes a file
                    ' whose replace fails partway through.
                    Count = Count + 1

                    For i = 0 To ListView_SignalNames.Items.Count - 1

                        ' Uses the same pairing as SaveCurrentFile, but the old text uses the name
                        ' as read and nothing is updated afterwards, so running it again searches
                        ' for the read names once more.
                        strTempFile = ReplaceItem(oFile.FullName, i + 1 & "," & ListView_SignalNames.Items(i).SubItems(1).Text & AnalogData(i).LineString, i + 1 & "," & AnalogData(i).SignalName)
                        If strTempFile <> "OK" Then
                            Ret = strTempFile
                            Return Ret
                        End If

                    Next


                End If

            Next

        Catch ex As System.Exception

            WriteToLogFile(ErrorLogFile, Me.Name & ".SaveAllFiles: " & ex.Message, True)
            Ret = ex.Message

        End Try

        Return Ret

    End Function

End Class
