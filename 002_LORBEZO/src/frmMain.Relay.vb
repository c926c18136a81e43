''' <summary>The main window's entry to the distance-protection window.</summary>
Partial Public Class frmMain

    Private Sub RelayCharacteristicToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RelayCharacteristicToolStripMenuItem.Click
        RelayCharacteristic.Show()
        RelayCharacteristic.Activate()
    End Sub

End Class
