' Shows the FTP server's status window and starts the server once, shortly after the form loads.
' The first timer tick calls FTPServer.Main, which sets the shared MessagePortNumber and
' FtpServerAlreadyStarted values that the tick then reads to report the outcome. The menu handlers
' end the process, relaunch it, open log files or clear the message list.
Imports System
Imports System.Windows
Imports System.Data.SqlClient
Imports System.Net.Sockets
Public Class Form1

    Private CommandLineString As String = ""

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = "DAP 640 FTP Server"

        Try
            Timer1.Interval = 500
            Timer1.Enabled = True

            ListView_Message.View = View.Details
            ListView_Message.Visible = True

            ' The first column's header starts empty and is filled with the message count on the
            ' timer tick.
            ListView_Message.Columns.Add("", 425, HorizontalAlignment.Left)
            ListView_Message.Columns.Add("Client", 90, HorizontalAlignment.Left)

            NumericUpDown_MessageLines.Maximum = 1000
            NumericUpDown_MessageLines.Minimum = 0
            NumericUpDown_MessageLines.Increment = 100
            NumericUpDown_MessageLines.Value = 300

            ' Turns off the framework's check that throws when a control is touched from a thread
            ' other than the one that created it.
            Control.CheckForIllegalCrossThreadCalls = False

        Catch AllExceptions As Exception
            WriteToLogFile(ErrorLogFile, AllExceptions.Message, True)
        End Try

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Dim LstViewItem As ListViewItem = Nothing

        Try

            ' Disabled first so the tick runs only once; a second FTPServer.Main would try to bind
            ' the same port again.
            Timer1.Enabled = False

            'Start the FTP server (class)
            FTPServer.Main()

            ' FTPServer.Main sets this flag in its catch block for any startup exception, not only
            ' for a port that is already bound.
            If FtpServerAlreadyStarted Then

                ' The same port number that the start message shows.
                LstViewItem = LV.Items.Add("Another FTP Server is running on port " & MessagePortNumber & " !")

                LstViewItem = LV.Items.Add("Terminate that server or changed FTP Server port number in DAP 640 !")

            Else

                ' For example, "Server started on port: 21" when the registry holds no port value.
                Label_StartServer.Text = Today & " " & TimeOfDay & "  Server started on port: " & MessagePortNumber

                WriteToLogFile(MessageLogFile, Label_StartServer.Text, True)

            End If

            'Update the columnheader with the number of messages received
            ListView_Message.Columns(0).Text = "Communication Messages " & "(" & ListView_Message.Items.Count.ToString & ")"

        Catch AllExceptions As Exception
            WriteToLogFile(ErrorLogFile, AllExceptions.Message, True)
        End Try

    End Sub

    ''' <summary>
    ''' End stops the whole process at once, including the handler thread started by FTPServer.Main.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    ''' <summary>
    ''' That handler thread is a foreground thread, so without End it would keep the process alive
    ''' after the window closes.
    ''' </summary>
    Private Sub Form1_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        End
    End Sub

    Private Sub RestartServerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestartServerToolStripMenuItem.Click
        ' The new instance is launched before End; the port is freed first, because under Mono
        ' End takes about a second and the new instance would find the port still taken.
        If FTPServer.Listener IsNot Nothing Then FTPServer.Listener.Stop()
        ' The new instance is started with the "start" argument from the installed folder.
        Shell(InstalledDir & "\DapFtpServer.exe start", AppWinStyle.NormalFocus)
        End
    End Sub

    Private Sub ErrorLogFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ErrorLogFileToolStripMenuItem.Click
        Dim ReturnStatus
        ' ViewLogFile returns "OK" on success; anything else is shown as the error text.
        ReturnStatus = ViewLogFile(ErrorLogFile)
        If ReturnStatus <> "OK" Then
            MsgBox(ReturnStatus, MsgBoxStyle.Exclamation, "DAP 640 FTP Server")
        End If
    End Sub

    Private Sub MessageLogFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MessageLogFileToolStripMenuItem.Click
        Dim ReturnStatus
        ReturnStatus = ViewLogFile(MessageLogFile)
        If ReturnStatus <> "OK" Then
            MsgBox(ReturnStatus, MsgBoxStyle.Exclamation, "DAP 640 FTP Server")
        End If
    End Sub

    Private Sub ClearListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearListToolStripMenuItem.Click
        ListView_Message.Items.Clear()
        LV.Columns(0).Text = "Communication Messages " & "(" & LV.Items.Count.ToString & ")"
    End Sub
End Class
