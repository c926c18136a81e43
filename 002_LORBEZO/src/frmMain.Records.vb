''' <summary>
''' Main window, disturbance records: the record list of the focused relay and the menus that
''' open general info, channel info and signal names on the focused record.
''' </summary>
Partial Public Class frmMain

    ''' <summary>
    ''' Fills the record list with the records (.cfg, .cff, .reh) in the focused relay's download
    ''' folder: number, trigger date and time, trig signal, fault type and fault location from the
    ''' record's header, and the file name (column 6, read by the record dialogs). Returns "OK" or
    ''' an error text.
    ''' </summary>
    Public Function FillDistList() As Object
        FillDistList = "OK"
        Try
            ListView_DistList.Items.Clear()
            If ListView_TmlList.FocusedItem Is Nothing Then Exit Function
            Dim Tdata As TerminalData = EmptyTdataStruct
            Dim Result As Object = GetTmlData(ListView_TmlList.FocusedItem.Text, Tdata)
            If Result <> "OK" Then Return Result
            If Not My.Computer.FileSystem.DirectoryExists(Tdata.DownloadPath) Then Exit Function
            Dim Files As New List(Of String)(My.Computer.FileSystem.GetFiles(Tdata.DownloadPath, FileIO.SearchOption.SearchTopLevelOnly, "*.cfg", "*.cff", "*.reh"))
            Files.Sort()
            For Each FileName As String In Files
                Dim HdrFile As String = FileName
                If UCase(IO.Path.GetExtension(FileName)) = ".CFG" Then HdrFile = IO.Path.ChangeExtension(FileName, ".hdr")
                Dim HdrType As String = ""
                ' Header items: REH (Hdr500) "Key=Value!" lines, XML (Hdr600) name="Key" value="Value" lines.
                Dim Keys() As String = {"Time=", "Trig=", "FaultLocLoop=", "FaultLocDist="}
                Dim Mode As String = "Txt"
                Dim Values() As Object = {"", "", "", ""}
                If CheckHdrType(HdrFile, HdrType) = "OK" And HdrType = "Hdr600" Then
                    Keys = New String() {"""TrigDateTime""", """TrigChannel""", """FaultLocFaultType""", """FaultLocDistanceToFault"""}
                    Mode = "Xml"
                End If
                If HdrType <> "" Then
                    For I As Integer = 0 To 3
                        ReadFile(HdrFile, "=", Keys(I), Values(I), Mode)
                    Next
                End If
                ZipConvert.Convert_E_format(Values(3), True)
                Dim Trigger() As String = Split(Values(0) & ",", ",")
                Dim Item As ListViewItem = ListView_DistList.Items.Add(CStr(ListView_DistList.Items.Count + 1))
                Item.SubItems.Add(Trigger(0))
                Item.SubItems.Add(Trigger(1))
                Item.SubItems.Add(Values(1))
                Item.SubItems.Add(Values(2))
                Item.SubItems.Add(Values(3))
                Item.SubItems.Add(IO.Path.GetFileName(FileName))
            Next
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".FillDistList: " & ex.Message, True)
            FillDistList = ex.Message
        End Try
    End Function

    Private Sub ListView_TmlList_Records(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView_TmlList.MouseClick
        Dim Result As Object = FillDistList()
        If Result <> "OK" Then ToolStripStatusLabel2.Text = Result
    End Sub

    Private Function DistRecordSelected(ByVal Title As String) As Boolean
        If ListView_DistList.FocusedItem Is Nothing Then
            MsgBox("Select a disturbance record first", MsgBoxStyle.Exclamation, Title)
            Return False
        End If
        Return True
    End Function

    Private Sub GeneralInfoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GeneralInfoToolStripMenuItem.Click
        If DistRecordSelected("General Info") Then ShowDialogBox(GeneralInfo)
    End Sub

    Private Sub ChannelInfoToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChannelInfoToolStripMenuItem.Click
        If DistRecordSelected("Channel Info") Then ShowDialogBox(ChannelInfo)
    End Sub

    ''' <summary>
    ''' Signal names are edited in a .cfg: a .cff record is split first (when it has no .cfg yet),
    ''' and the file dialog of CfgSignalNames opens in the record's folder.
    ''' </summary>
    Private Sub SignalNamesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SignalNamesToolStripMenuItem.Click
        If Not DistRecordSelected("Edit Signal Names") Then Exit Sub
        Dim Tdata As TerminalData = Nothing
        Dim Result As Object = GetTmlDataInit("Local", Tdata)
        If Result = "OK" Then
            Dim Record As String = Tdata.DownloadPath & "\" & ListView_DistList.FocusedItem.SubItems(6).Text
            If UCase(IO.Path.GetExtension(Record)) = ".CFF" AndAlso Not My.Computer.FileSystem.FileExists(IO.Path.ChangeExtension(Record, ".cfg")) Then
                Result = SplitCffFile(Record, "1", "Split")
                FillDistList()
            End If
        End If
        If Result = "OK" Then Result = SetCWD(Tdata.DownloadPath)
        If Result <> "OK" Then
            MsgBox(Result, MsgBoxStyle.Exclamation, "Edit Signal Names")
            Exit Sub
        End If
        ShowDialogBox(CfgSignalNames)
    End Sub

End Class
