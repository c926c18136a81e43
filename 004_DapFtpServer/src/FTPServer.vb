Imports System
Imports System.Windows
Imports System.Data
Imports System.Data.SqlClient
Imports System.Net.Sockets
Imports System.Threading
Public Class FTPServer

    ' Kept here so that Restart Server can free the port before the new instance binds it.
    Public Shared Listener As TcpListener

    Public Shared Sub Main()

        Dim session As FTPSession
        Dim handlerThread As Thread
        Dim ReturnStatus As Object = ""
        Dim MyIPAddress As String
        Dim MyPcName As String
        Dim RegistryKey As String

        MyIPAddress = ""
        MyPcName = ""

        Try

            ' A failure here is only logged; the server still starts.
            ReturnStatus = GetLocalHost(MyPcName, MyIPAddress)
            If ReturnStatus <> "OK" Then
                WriteToLogFile(ErrorLogFile, ReturnStatus, True)

            End If

            'Read from Windows Registry the Listener Port or Use the default value is reading was not succesfully
            RegistryKey = "HKEY_LOCAL_MACHINE\SOFTWARE\DRAVEVIO\Panorama\Sms\LORBEZO\FtpStationServer"

            ' GetValue returns Nothing when the key or value is missing, and Nothing equals ""
            ' below, so port 21 is used.
            MessagePortNumber = My.Computer.Registry.GetValue(RegistryKey, "FtpPortNumber", Nothing)
            If MessagePortNumber = "" Then
                MessagePortNumber = "21"
            End If

            ListViewPortNumber = MessagePortNumber

            ' A non-numeric or out-of-range port throws here and lands in the catch.
            Listener = New TcpListener(System.Net.IPAddress.Any, MessagePortNumber)
            Listener.Start()

            session = New FTPSession(Listener)

            handlerThread = New Thread(AddressOf session.ReceiveMessageThread)
            handlerThread.Start()

        Catch AllExceptions As Exception
            WriteToLogFile(ErrorLogFile, AllExceptions.Message, True)
            ' Any failure above is reported to the form as another server holding the port.
            FtpServerAlreadyStarted = True
        End Try

    End Sub

End Class
