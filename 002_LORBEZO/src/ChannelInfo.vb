''' <summary>
''' Channel data of the record focused in the main window's disturbance list: analogue and binary
''' channels and events, filled by ZipConvert.ReadFileREH / ReadFileHDR in "ChannelInfo" mode.
''' </summary>
Public Class ChannelInfo
    Private Sub ChannelInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim StrHdr As String = ""
        Dim ret As Object

        Try
            ' Clear also removes the columns, so the headers rebuilt below do not pile up on top
            ' of earlier ones.
            ListView_AnaChan.Clear()
            ListView_DigChan.Clear()
            ListView_EventChan.Clear()

            ret = FillListViewColumnHeaders()
            ' A header failure is shown, but loading goes on and the record header is still read.
            If ret <> "OK" Then
                MsgBox(ret, MsgBoxStyle.Critical, "Channel Info")
            End If

            ' When this returns False the sub stops, and the caption keeps its designer text.
            If Not GeneralInfo.ReadRecordHeader("ChannelInfo", "Channel Info", StrHdr) Then Exit Sub

            Me.Text = "Disturbance Channel Data from " & StrHdr

        Catch ex As Exception
            ' Errors are only logged, and the form stays open with whatever was filled before the
            ' failure.
            PublicDeclarations.WriteToLogFile(PublicDeclarations.ErrorLogFile, Me.Name & ".ChannelInfo_Load: " & ex.Message, True)
        End Try

    End Sub

    ''' <summary>
    ''' Columns from ZipConvert.GetHeaderInfo. The readers put channel number and cfg index in
    ''' the first column, so the analogue and binary "Cfg Index" (2) has no column of its own.
    ''' </summary>
    Private Function FillListViewColumnHeaders()
        Dim ret As Object
        ' The arrays are sized to the header tables and read from index 1 below, so element 0
        ' gives no column.
        Dim DAPGeneralData(35) As ZipConvert.HDRGeneral
        Dim AnalogChannelData(19) As ZipConvert.AnalogChannels
        Dim DigitalChannelData(7) As ZipConvert.DigitalChannels
        Dim FaultAreaData(4) As ZipConvert.FaultLocation
        Dim EventAreaData(4) As ZipConvert.EventChannels
        Dim RelayInfoArea(55) As ZipConvert.RelaySettings
        Dim CalculatedData(10) As ZipConvert.CalculatedData

        ' The result stays "OK" unless GetHeaderInfo reports an error or building the columns
        ' throws. In either case the error text is returned.
        FillListViewColumnHeaders = "OK"
        Try
            ret = ZipConvert.GetHeaderInfo(DAPGeneralData, AnalogChannelData, DigitalChannelData, _
                                           FaultAreaData, EventAreaData, RelayInfoArea, CalculatedData)
            If ret <> "OK" Then
                FillListViewColumnHeaders = ret
                Exit Function
            End If

            ' Skipping index 2 leaves 18 analogue columns from 1..19 and 6 binary columns from
            ' 1..7. The event list gets all 4.
            For I = 1 To 19
                If I <> 2 Then ListView_AnaChan.Columns.Add(AnalogChannelData(I).ColumnHeaderName, CInt(AnalogChannelData(I).ColumnWidth), HorizontalAlignment.Left)
            Next
            For I = 1 To 7
                If I <> 2 Then ListView_DigChan.Columns.Add(DigitalChannelData(I).ColumnHeaderName, CInt(DigitalChannelData(I).ColumnWidth), HorizontalAlignment.Left)
            Next
            For I = 1 To 4
                ListView_EventChan.Columns.Add(EventAreaData(I).ColumnHeaderName, CInt(EventAreaData(I).ColumnWidth), HorizontalAlignment.Left)
            Next

        Catch ex As Exception
            PublicDeclarations.WriteToLogFile(PublicDeclarations.ErrorLogFile, Me.Name & ".FillListViewColumnHeaders: " & ex.Message, True)
            FillListViewColumnHeaders = ex.Message
        End Try
    End Function

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        ' Dispose closes the form without setting a DialogResult.
        Me.Dispose()
    End Sub
End Class
