' Shows a server window that reads its install folder from the registry, builds three log file
' paths from it, and sets up the message list. A one-shot timer then reads the admin TCP port and
' starts StartTcpListener on a new thread. Load must run first, since the menu handlers and the
' restart path rely on InstalledDir and the log paths. Menu items open the logs through
' ViewLogFile, clear the list, restart the process or end it.
Imports System.Threading
Imports Microsoft.Win32

Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The 100 ms timer lets Load finish and the form appear before the listener thread is
        ' started.
        Timer1.Interval = 100
        Timer1.Enabled = True
        Dim KeyName As String = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO"
        ' If the value is absent, GetValue returns Nothing, and each path below becomes just the
        ' file name after a backslash.
        InstalledDir = My.Computer.Registry.GetValue(KeyName, "InstalledDir", Nothing)
        ErrorLogFile = InstalledDir & "\DapAdminError.log"
        StatusLogFile = InstalledDir & "\GeneralStatus.log"
        MessageLogFile = InstalledDir & "\DapAdminMessage.log"
        '  Set up List view.
        ListView_Message.View = View.Details
        ListView_Message.Visible = True
        ListView_Message.Columns.Add("", 425, HorizontalAlignment.Left)  'OK
        ListView_Message.Columns.Add("Client", 90, HorizontalAlignment.Left)  'OK
        ' Turning this check off lets code on the listener thread update the form's controls
        ' directly, without Invoke.
        Control.CheckForIllegalCrossThreadCalls = False

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim KeyName As String = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStationServer"
        Dim TcpPortNumber As String = My.Computer.Registry.GetValue(KeyName, "TcpPortNumberAdmin", Nothing)

        ' The timer is disabled first, so this handler runs only once and starts only one listener
        ' thread.
        Timer1.Enabled = False
        Label_StartServer.Text = Today & " " & TimeOfDay & "  Server started -  Port: " & TcpPortNumber   'OK
        ' With no messages yet, this header reads "Communication Messages (0)".
        ListView_Message.Columns(0).Text = "Communication Messages (" & ListView_Message.Items.Count.ToString & ")"    ' OK
        '  Start the Tcp Listener which listens on the server port.
        Dim TcpThread As New System.Threading.Thread(AddressOf StartTcpListener)
        ' A new Thread is a foreground thread by default, so the End statements below are what
        ' stop it.
        TcpThread.Start()

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub

    Private Sub Form1_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        End
    End Sub

    Private Sub RestartServerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RestartServerToolStripMenuItem.Click
        Dim iErr As Integer
        ' The new instance starts before End stops this one, so both run briefly: the port is
        ' freed first, as End can take a second to release it.
        Listener.Stop()
        iErr = Shell(InstalledDir & "\DapAdminServer.exe start", AppWinStyle.NormalFocus)
        End   'Stops Timers, Shuts down all running forms.
    End Sub

    Private Sub MessageLogFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MessageLogFileToolStripMenuItem.Click
        Dim ReturnCode As Object

        ReturnCode = ViewLogFile(MessageLogFile)
        ' ViewLogFile returns "OK" on success; any other value is shown to the user as the error
        ' text.
        If ReturnCode <> "OK" Then
            MsgBox(ReturnCode, MsgBoxStyle.Exclamation, "DAP 640 FTP Server")
        End If

    End Sub

    Private Sub ErrorLogFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ErrorLogFileToolStripMenuItem.Click
        Dim ReturnCode As Object

        ReturnCode = ViewLogFile(ErrorLogFile)
        If ReturnCode <> "OK" Then
            MsgBox(ReturnCode, MsgBoxStyle.Exclamation, "DAP 640 FTP Server")
        End If

    End Sub

    Private Sub ClearListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearListToolStripMenuItem.Click

        ListView_Message.Items.Clear()
        ' The count in the header is rebuilt in the same format Timer1_Tick uses.
        LV.Columns(0).Text = "Communication Messages (" & LV.Items.Count.ToString & ")"    ' OK

    End Sub

End Class
