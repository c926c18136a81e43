''' <summary>
''' Sets up a settings window whose list view shows parameter names and values. On load it clears
''' the list, switches it to details view and adds two left-aligned 100-pixel columns. The header
''' helper logs failures and returns "OK" or the exception's message, which the load handler shows
''' as critical.
''' </summary>
Public Class DistanceProtectionSettings

    Private Sub DistanceProtectionSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim op As Object
        ListView_Settings.Clear()
        op = FillListViewColumnHeaders()
        If op <> "OK" Then
            MsgBox(op, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "DAP 640")
            Exit Sub
        End If
    End Sub
    Private Function FillListViewColumnHeaders() As Object
        Dim op As Object = "OK"

        Try
            With Me.ListView_Settings
                .View = View.Details
                .Columns.Add("Parameter Name", 100, HorizontalAlignment.Left)
                .Columns.Add("Value", 100, HorizontalAlignment.Left)
            End With

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, Me.Name & ".FillListViewColumnHeaders: " & ex.Message, True)
            op = ex.Message
        End Try
        Return (op)
    End Function

End Class
