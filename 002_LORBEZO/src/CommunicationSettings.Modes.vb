' Shows a warning when the serial-port list is clicked while it is empty, and has four
' radio-button handlers that each load station data from the registry and stop with an error box
' if that load fails. Each radio handler does the same thing and keeps nothing from the load. The
' success test takes the string "OK" to mean success and shows any other returned text to the user
' as the error.
Option Explicit On

Partial Public Class CommunicationSettings
    Inherits System.Windows.Forms.Form

    Private Sub ComboBox_SerialPort_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComboBox_SerialPort.MouseClick

        ' The click only warns when the list has no entries. It never fills the list itself.
        If ComboBox_SerialPort.Items.Count = 0 Then
            MsgBox("No serial ports avaiable !", vbExclamation + vbOKOnly, "DAP 640")
        End If

    End Sub

    Private Sub RadioButton_CentralFtpClientMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim Answer As Object
        Dim Data As New StationData

        ' GetRegistryStationData fills Data and returns "OK" on success, or else an error text
        ' that is shown unchanged in the message box below.
        Answer = GetRegistryStationData(Data)

        If Answer <> "OK" Then
            MsgBox(Answer, MsgBoxStyle.Critical, "DAP 640")
            Exit Sub
        End If

    End Sub

    Private Sub RadioButton_CentralWebClientMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim Answer As Object
        Dim Data As New StationData

        Answer = GetRegistryStationData(Data)

        If Answer <> "OK" Then
            MsgBox(Answer, MsgBoxStyle.Critical, "DAP 640")
            Exit Sub
        End If

    End Sub

    Private Sub RadioButton_StationFtpClientMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim Answer As Object
        Dim Data As New StationData

        Answer = GetRegistryStationData(Data)

        If Answer <> "OK" Then
            MsgBox(Answer, MsgBoxStyle.Critical, "DAP 640")
            Exit Sub
        End If

    End Sub

    Private Sub RadioButton_StationFtpServerMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim Answer As Object
        Dim Data As New StationData

        Answer = GetRegistryStationData(Data)

        If Answer <> "OK" Then
            MsgBox(Answer, MsgBoxStyle.Critical, "DAP 640")
            Exit Sub
        End If

    End Sub

End Class
