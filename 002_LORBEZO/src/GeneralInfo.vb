Public Class GeneralInfo
    Private Sub GeneralInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim StrHdr As String = ""
        Dim ret As Object

        Try
            'clear listview !!
            ListView_General.Clear()

            ret = FillListViewColumnHeaders()
            If ret <> "OK" Then
                MsgBox(ret, MsgBoxStyle.Critical, "General Info")
            End If

            If Not ReadRecordHeader("GeneralInfo", "General Info", StrHdr) Then Exit Sub

            GroupBox_GeneralData.Text = "General Data from Disturbance File " & StrHdr

        Catch ex As Exception
            PublicDeclarations.WriteToLogFile(PublicDeclarations.ErrorLogFile, Me.Name & ".GeneralInfo_Load: " & ex.Message, True)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the header of the record focused in the main window's disturbance list (StrHdr) with
    ''' ZipConvert's reader of its kind, which fills the lists of Mode ("GeneralInfo" or
    ''' "ChannelInfo"); messages carry Title. False when the terminal data can't be read.
    ''' </summary>
    Friend Shared Function ReadRecordHeader(ByVal Mode As String, ByVal Title As String, ByRef StrHdr As String) As Boolean
        Dim FullFilename As String
        Dim ret As Object
        Dim TmlData As PublicDeclarations.TerminalData
        Dim TextFileName As String
        Dim Filename As String = ""

        StrHdr = ""
        FullFilename = ""
        TextFileName = ""

        'get terminal data
        ret = PublicDeclarations.GetTmlDataInit("Local", TmlData)
        If ret <> "OK" Then
            MsgBox(ret, MsgBoxStyle.Critical, Title)
            Return False
        End If

        ' Column 6 of the focused row in the disturbance list holds the record file name. If
        ' no row is focused, FocusedItem is Nothing and the exception is only logged.
        FullFilename = TmlData.DownloadPath & "\" & PublicDeclarations.LV_DistList.FocusedItem.SubItems(6).Text
        ' The temporary text file sits beside the record with the same base name, e.g.
        ' "rec.cfg" gives "rec.txt".
        TextFileName = IO.Path.ChangeExtension(FullFilename, ".txt")

        'Hdr and Cfg of a Fault und Disturbance uses same name !!!
        'for Fault .cfg, .dat, .hdr and Distu .cff, .dat always suffix relates to file type
        If UCase(IO.Path.GetExtension(FullFilename)) = ".CFG" Then
            ' Fault records keep their header in a separate .hdr file with the same base name
            ' as the .cfg.
            StrHdr = IO.Path.ChangeExtension(FullFilename, ".hdr")
        ElseIf UCase(IO.Path.GetExtension(FullFilename)) = ".REH" Or UCase(IO.Path.GetExtension(FullFilename)) = ".CFF" Then
            ' For .REH and .CFF records, the header is read from the record file itself.
            StrHdr = FullFilename
        End If

        'get hdr type
        ret = PublicDeclarations.CheckHdrType(StrHdr, Filename)

        If ret <> "OK" Then
            MsgBox(ret, MsgBoxStyle.Exclamation, Title)
        End If

        ' Filename starts as "", so if the header check sets no type, the Else branch reports
        ' that no information is available.
        If Filename = "Hdr500" Then
            'create text array with header infos from "hdr" file
            'StrHdr already has full filename, passing no dest folder, path is included in StrHdr
            ret = ZipConvert.ReadFileREH(StrHdr, Mode)

            If ret <> "OK" Then
                MsgBox(ret, MsgBoxStyle.Exclamation, Title)
            End If

        ElseIf Filename = "Hdr600" Then
            'create text array with header infos from "hdr" file
            'StrHdr already has full filename, passing no dest folder, path is included in StrHdr
            ret = ZipConvert.ReadFileHDR(StrHdr, TextFileName, Mode)

            If ret <> "OK" Then
                MsgBox(ret, MsgBoxStyle.Exclamation, Title)
            End If

        Else
            MsgBox("No information available !", MsgBoxStyle.Exclamation, Title)
        End If

        ' Dir returns "" when no file matches, and VB treats that as equal to Nothing. The
        ' text file is removed whichever branch ran.
        If Dir(TextFileName) <> Nothing Then
            My.Computer.FileSystem.DeleteFile(TextFileName)
        End If

        Return True
    End Function

    Private Function FillListViewColumnHeaders()
        Dim ret As Object
        ' VB upper bounds are inclusive, so (35) gives 36 elements, 0 to 35.
        Dim DAPGeneralData(35) As ZipConvert.HDRGeneral
        Dim AnalogChannelData(19) As ZipConvert.AnalogChannels
        Dim DigitalChannelData(7) As ZipConvert.DigitalChannels
        Dim FaultAreaData(4) As ZipConvert.FaultLocation
        Dim EventAreaData(4) As ZipConvert.EventChannels
        Dim RelayInfoArea(55) As ZipConvert.RelaySettings
        Dim CalculatedData(10) As ZipConvert.CalculatedData


        FillListViewColumnHeaders = "OK"
        Try
            'Get Data for listviews - values of CFG !!!!, this routine is shared by the conversion module
            '                         so only cfg is read
            ret = ZipConvert.GetHeaderInfo(DAPGeneralData, AnalogChannelData, DigitalChannelData, _
                                           FaultAreaData, EventAreaData, RelayInfoArea, CalculatedData)

            If ret <> "OK" Then
                FillListViewColumnHeaders = ret
                Exit Function
            End If

            ' Columns only show in Details view. The widths 170 + 130 + 530 = 830 fit in the
            ' 840-wide list.
            ListView_General.View = View.Details
            ListView_General.Columns.Add("Item", 170, HorizontalAlignment.Left)
            ListView_General.Columns.Add("Value", 130, HorizontalAlignment.Left)
            ListView_General.Columns.Add("Explanation", 530, HorizontalAlignment.Left)

        Catch ex As Exception
            PublicDeclarations.WriteToLogFile(PublicDeclarations.ErrorLogFile, Me.Name & ".FillListViewColumnHeaders: " & ex.Message, True)
            FillListViewColumnHeaders = ex.Message
        End Try
    End Function

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        ' ControlBox is off in the designer, so the title bar has no close button.
        Me.Dispose()
    End Sub

    Private Sub ListView_General_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView_General.ColumnClick
        Try
            'mimics a toggle switch, setting Descending on first click, Ascending on second click and thus having the data every 2nd click sort .....
            If ListView_General.Sorting = SortOrder.Ascending Then
                ListView_General.Sorting = SortOrder.Descending
            ElseIf ListView_General.Sorting = SortOrder.Descending Then
                ListView_General.Sorting = SortOrder.Ascending
            End If
            ListView_General.Sort()
        Catch ex As Exception
            PublicDeclarations.WriteToLogFile(PublicDeclarations.ErrorLogFile, Me.Name & ".ListView_General_ColumnClick: " & ex.Message, True)
        End Try
    End Sub
End Class
