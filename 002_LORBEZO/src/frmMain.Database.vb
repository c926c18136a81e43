''' <summary>The main window's entry to the database manager (DataBaseODBC).</summary>
Partial Public Class frmMain

    Private Sub DataBaseManagerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataBaseManagerToolStripMenuItem.Click
        DataBaseODBC.Show()
        DataBaseODBC.Activate()
    End Sub

End Class
