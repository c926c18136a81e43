''' <summary>Small busy box shown while a connection or transfer runs (Text, Show, Dispose).</summary>
Public Class Progress
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ClientSize = New System.Drawing.Size(320, 30)
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.Text = "Progress"
    End Sub
End Class
