' Loads the header record definitions through ZipConvert, then uses three of their identifiers to
' read the setting group, fault loop and version number from an XML setting file given by path,
' showing the group and translated fault type in the form's combo boxes. Every step yields a
' status object that is "OK" on success or an error text otherwise, and the first non-"OK" status
' is returned at once. FormatFaultType turns the numeric fault loop code into a phase label.
Option Explicit On

Imports System.Xml
Imports System.IO

Partial Public Class RelayCharacteristic
    Inherits System.Windows.Forms.Form

    'Read HDR and setting file data to a local variable.
    Public Function ReadHdrSettingData(ByVal HdrFile As String, ByRef SettingGroup As String, ByRef FaultType As String, _
                                        ByRef VersionNumber As String) As Object
        ' GetHeaderInfo fills these arrays. HdrGeneral(30), HdrGeneral(23) and HdrFault(2) supply
        ' the identifiers searched for below, so the bounds must reach those indices.
        Dim HdrGeneral(35) As ZipConvert.HDRGeneral
        Dim HdrAnalog(19) As ZipConvert.AnalogChannels
        Dim HdrDigital(7) As ZipConvert.DigitalChannels
        Dim HdrFault(4) As ZipConvert.FaultLocation
        Dim HdrEvent(4) As ZipConvert.EventChannels
        Dim HdrSetting(55) As ZipConvert.RelaySettings
        Dim HdrCalculated(5) As ZipConvert.CalculatedData
        Dim HdrStatus(55) As String
        Dim bFileFound As Boolean = False
        Dim Disturbance As PublicDeclarations.DisturbanceData = Nothing
        Dim temp As Object = "OK"

        Try

            'First, need to get the HDR data.
            temp = ZipConvert.GetHeaderInfo(HdrGeneral, HdrAnalog, HdrDigital, HdrFault, HdrEvent, HdrSetting, HdrCalculated)
            ' Any status other than "OK" is handed back unchanged, and no setting file read is
            ' attempted.
            If temp <> "OK" Then
                Return temp
            Else
                'Now get the data from the setting file.
                temp = PublicDeclarations.ReadFile(HdrFile, "value=", HdrGeneral(30).identifier, SettingGroup, "Xml")

                If temp <> "OK" Then Return temp
                ComboBox_SettingGroup.SelectedItem = SettingGroup

                'Get Fault Type (HDR # 10).
                temp = PublicDeclarations.ReadFile(HdrFile, "value=", HdrFault(2).identifier, Disturbance.FaultLoop, "Xml")
                If temp <> "OK" Then Return temp
                temp = FormatFaultType(Disturbance.FaultLoop, FaultType)
                ComboBox_FaultType.SelectedItem = FaultType

                'Get Version number (HDR # 24).
                temp = PublicDeclarations.ReadFile(HdrFile, "value=", HdrGeneral(23).identifier, VersionNumber, "Xml")
                If temp <> "OK" Then Return temp
            End If
            Return temp
        Catch ex As Exception
            ' The method name goes into the log line, and the exception text becomes the returned
            ' status.
            WriteToLogFile(ErrorLogFile, Name & ".ReadHdrSettingData: " & ex.Message, True)
            Return ex.Message
        End Try
    End Function

    'Translate the fault type as stored in the DFR to a string.
    Private Function FormatFaultType(ByVal FaultLoop As String, ByRef FaultLoopText As String) As Object
        Dim temp As Object = "OK"
        Try
            ' Example: "5" gives "L2L3" with status "OK". "0" and "-1" fall back to "L1N" but
            ' return a message. Any other code leaves FaultLoopText untouched and returns "OK".
            Select Case FaultLoop
                Case "0"
                    temp = "Fault Type not valid"
                    FaultLoopText = "L1N"
                Case "1"
                    FaultLoopText = "L1N"
                Case "2"
                    FaultLoopText = "L2N"
                Case "3"
                    FaultLoopText = "L3N"
                Case "4"
                    FaultLoopText = "L1L2"
                Case "5"
                    FaultLoopText = "L2L3"
                Case "6"
                    FaultLoopText = "L3L1"
                Case "7"
                    FaultLoopText = "L1L2L3"
                Case "-1"
                    temp = "Fault Type not applicable"
                    FaultLoopText = "L1N"
            End Select
        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Name & ".FormatFaultType: " & ex.Message, True)
            Return ex.Message
        End Try
        Return temp
    End Function

End Class
