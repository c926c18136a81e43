Option Explicit On 
Public Class SplashScreen
    Private Sub SplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Starts a 100 ms timer whose first tick opens the main form.
            Timer1.Interval = 100
            Timer1.Enabled = True

        Catch ex As Exception
            WriteToLogFile(ErrorLogFile, ex.Message, True)
        End Try

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Form1.Show()
        ' Disabling the timer makes this run only once; the splash screen is hidden, not closed.
        Timer1.Enabled = False
        Me.Hide()
    End Sub
End Class
