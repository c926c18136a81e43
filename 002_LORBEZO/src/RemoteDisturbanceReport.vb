' Runs LoadTimeEventReportDataToScreen when the form loads, then sets up a hidden five-column
' details list for time, signal, value, trigger and file name. The loader returns "OK" and writes
' any exception message to the error log, prefixed with the form name.
Imports System.Windows.Forms
Public Class RemoteDisturbanceReport

    Private Sub RemoteDisturbanceReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Result As Object
        ' The loader runs before any columns are added to the list.
        Result = LoadTimeEventReportDataToScreen()

        If Result <> "OK" Then

        End If

        ListView_RemoteDisturbanceList.View = View.Details
        ' The list starts hidden, even though its columns are fully defined.
        ListView_RemoteDisturbanceList.Visible = False
        ListView_RemoteDisturbanceList.Columns.Add("Time", 130, HorizontalAlignment.Left)
        ListView_RemoteDisturbanceList.Columns.Add("Signal", 55, HorizontalAlignment.Left)
        ListView_RemoteDisturbanceList.Columns.Add("Value", 55, HorizontalAlignment.Left)
        ListView_RemoteDisturbanceList.Columns.Add("Trig", 100, HorizontalAlignment.Left)
        ListView_RemoteDisturbanceList.Columns.Add("File Name", 100, HorizontalAlignment.Left)

    End Sub

    Private Function LoadTimeEventReportDataToScreen()
        ' The Catch block does not reassign this value, so the caller still receives "OK" after an
        ' exception has been logged.
        LoadTimeEventReportDataToScreen = "OK"

        Try


        Catch ex As Exception


            ' The form name prefix shows which form the logged message came from.
            WriteToLogFile(ErrorLogFile, Me.Name & "." & ex.Message, True)

        End Try


    End Function

End Class
