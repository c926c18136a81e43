''' <summary>
''' Lets the user pick dates on a month calendar and copy them into two text boxes. Each selection
''' change stores the selection's first day, as a culture-formatted short date string, in
''' CurrentDate. The menu item handlers then copy that shared value into TextBox1 or TextBox2, so
''' they show an empty string until a date changes.
''' </summary>
Public Class Calendar
    Private value As SelectionRange
    Dim StartDate As String = ""
    Dim EndDate As String = ""
    Dim CurrentDate As String = ""
    

    Private Sub Calendar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set the MaxSelectionCount property to 30 to limit the selection to
        ' a maximum of 30 days.
        MonthCalendar1.MaxSelectionCount = 30
    End Sub

    Private Sub MonthCalendar1_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateSelected

    End Sub

    Private Sub MonthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        ' Only e.Start is kept, so a five-day range from the 3rd to the 7th records just the 3rd.
        CurrentDate = e.Start.ToShortDateString
    End Sub

    Private Sub StartDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestToolStripMenuItem.Click
        TextBox1.Text = CurrentDate
    End Sub

    Private Sub EndDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndDateToolStripMenuItem.Click
        TextBox2.Text = CurrentDate
    End Sub

End Class
