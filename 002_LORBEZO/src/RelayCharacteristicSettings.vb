' Builds a four-column details list when the form loads and closes the form by disposing it when
' Cancel is clicked. It also offers two helpers that return status strings.
' EditHeaderLineInLisView walks every row and clears the Function text of each row whose Index
' column holds a nonzero number, so only rows indexed 0 keep their label. SendToClipBoard copies
' any non-empty text to the clipboard.
Imports System.Windows.Forms

Public Class RelayCharacteristicSettings

    Private Sub RelayCharacteristicSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ListView_Characteristic.View = View.Details
        ListView_Characteristic.Columns.Add("Function", 120, HorizontalAlignment.Left)
        ListView_Characteristic.Columns.Add("Parameter Name", 100, HorizontalAlignment.Left)
        ListView_Characteristic.Columns.Add("Value", 100, HorizontalAlignment.Left)
        ' EditHeaderLineInLisView reads SubItems(3), which is this Index column, so the column
        ' order must stay as added.
        ListView_Characteristic.Columns.Add("Index", 90, HorizontalAlignment.Left)


    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click

        ' A disposed form cannot be shown again, so callers must create a new instance.
        Me.Dispose()
    End Sub

    Public Function EditHeaderLineInLisView()

        EditHeaderLineInLisView = "OK"

        Try

            For idx As Integer = 0 To ListView_Characteristic.Items.Count - 1

                ' An Index of "2" clears that row's Function text, while "0" keeps it. Text that
                ' CDbl cannot parse throws, which stops the loop at that row.
                If CDbl(ListView_Characteristic.Items(idx).SubItems(3).Text) <> 0 Then

                    ListView_Characteristic.Items(idx).Text = ""

                End If

            Next idx

        Catch ex As Exception

            WriteToLogFile(ErrorLogFile, Me.Name & "." & ex.Message, True)
            ' Rows processed before the failing row stay edited, and the caller gets the exception
            ' message instead of "OK".
            EditHeaderLineInLisView = ex.Message
        End Try

    End Function

    Public Function SendToClipBoard(ByVal TextString As String)

        ' Always returns an empty string. Empty text is skipped because Clipboard.SetText throws
        ' on an empty string.
        SendToClipBoard = ""

        If TextString <> "" Then
            My.Computer.Clipboard.SetText(TextString)
        End If


    End Function
End Class
