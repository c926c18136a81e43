''' <summary>Window with the event list of a relay (ListView_EventList).</summary>
Public Class EventList
    Inherits System.Windows.Forms.Form
    Friend WithEvents ListView_EventList As System.Windows.Forms.ListView

    Public Sub New()
        Me.ListView_EventList = New System.Windows.Forms.ListView()
        ' Fill docking keeps the list sized to the form.
        Me.ListView_EventList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView_EventList.View = System.Windows.Forms.View.Details
        Me.ListView_EventList.FullRowSelect = True
        ' Columns are added in the order Time, Signal, Value, so an item's own text fills Time and
        ' its first two subitems fill Signal and Value.
        Me.ListView_EventList.Columns.Add("Time", 160)
        Me.ListView_EventList.Columns.Add("Signal", 200)
        Me.ListView_EventList.Columns.Add("Value", 80)
        Me.Controls.Add(Me.ListView_EventList)
        Me.ClientSize = New System.Drawing.Size(480, 360)
        Me.Text = "Event List"
    End Sub
End Class
