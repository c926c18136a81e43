Imports System.Net
Imports System.Net.Sockets
Imports System.Text

''' <summary>DapInit: sending the event text to the checked PCs of DapInit.ini, and its settings window.</summary>
''' <remarks>Alone: the settings-window test types and clicks on the shared display.</remarks>
<Collection("Alone on the display")>
Public Class DapInitTests
    Private Const Title As String = "Event Control Settings"

    ''' <summary>A PC on a loopback address: records each text it receives, answers "Got " & text unless silent (then holds the connection open).</summary>
    Private Class Pc
        Public ReadOnly Received As New List(Of String)
        Private ReadOnly Held As New List(Of TcpClient)

        Public Sub New(ByVal address As String, ByVal port As Integer, ByVal answers As Boolean)
            Dim listener = New TcpListener(IPAddress.Parse(address), port)
            listener.Start()
            Dim t = New Threading.Thread(
                Sub()
                    Do
                        Dim client = listener.AcceptTcpClient()
                        Dim buffer(1023) As Byte
                        Dim text = Encoding.UTF8.GetString(buffer, 0, client.GetStream().Read(buffer, 0, buffer.Length))
                        SyncLock Received
                            Received.Add(text)
                        End SyncLock
                        If answers Then
                            Dim reply = Encoding.UTF8.GetBytes("Got " & text)
                            client.GetStream().Write(reply, 0, reply.Length)
                            client.Close()
                        Else
                            Held.Add(client)
                        End If
                    Loop
                End Sub) With {.IsBackground = True}
            t.Start()
        End Sub
    End Class

    Private Shared Function RunWithArguments(ByVal inst As Installation, ByVal args As String) As String
        Dim p = inst.Start("DapInit.exe", args)
        Assert.True(p.WaitForExit(60000), "DapInit did not end")
        Return File.ReadAllText(Path.Combine(inst.InstalledDir, "DapInitStatus.log"))
    End Function

    <Fact>
    Public Sub SendsTheTextToEveryCheckedPcAndLogsEachReplyUnderItsName()
        Using inst As New Installation()
            Dim answering = New Pc("127.0.0.1", inst.DapInitPort, True)
            ' Nothing listens on 127.0.0.2, so that PC refuses; it comes first and must not stop the run.
            File.WriteAllLines(Path.Combine(inst.InstalledDir, "DapInit.ini"),
                               {"Refusing;127.0.0.2;True", "Answering;127.0.0.1;True", "Unchecked;127.0.0.1;False"})
            Dim status = RunWithArguments(inst, "Event 42")
            Assert.Contains("Send Message = Event 42", status)
            Assert.Contains("Answering: Received Message = Got Event 42", status)
            Assert.DoesNotContain("Refusing:", status)
            Assert.NotEmpty(File.ReadAllLines(Path.Combine(inst.InstalledDir, "DapInitError.log")))
            Assert.Equal({"Event 42"}, answering.Received)
        End Using
    End Sub

    <Fact>
    Public Sub WithoutAnIniTheTextGoesToLocalPc()
        Using inst As New Installation()
            Dim local = New Pc("127.0.0.1", inst.DapInitPort, True)
            Assert.Contains("Local PC: Received Message = Got Event", RunWithArguments(inst, "Event"))
        End Using
    End Sub

    <Fact>
    Public Sub APcThatAnswersNothingIsNotLoggedWithThePreviousPcsReply()
        Using inst As New Installation()
            Dim answering = New Pc("127.0.0.1", inst.DapInitPort, True)
            Dim silent = New Pc("127.0.0.3", inst.DapInitPort, False)
            File.WriteAllLines(Path.Combine(inst.InstalledDir, "DapInit.ini"), {"Answering;127.0.0.1;True", "Silent;127.0.0.3;True"})
            Dim status = RunWithArguments(inst, "Event")
            Assert.Contains("Answering: Received Message = Got Event", status)
            Assert.DoesNotContain("Silent:", status)
            Assert.Equal({"Event"}, silent.Received)
        End Using
    End Sub

    ''' <summary>Runs xdotool on DapInit's window (found by its title); "%1" in the commands is that window.</summary>
    Private Shared Sub OnWindow(ByVal commands As String)
        Using p = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name """ & Title & """ " & commands) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
        Threading.Thread.Sleep(1000)
    End Sub

    <Fact>
    Public Sub SettingsWindowEditsTheShownPcAddsAndSavesWhatTheNextStartReads()
        Using inst As New Installation()
            Dim newPort = Installation.FreePort()
            Dim pc = New Pc("127.0.0.1", newPort, True)
            Dim ini = Path.Combine(inst.InstalledDir, "DapInit.ini")
            File.WriteAllLines(ini, {"Zulu;127.0.0.2;False", "Alpha;127.0.0.1;True"})
            Dim window = inst.Start("DapInit.exe")
            Assert.True(Installation.WaitForWindow(Title))
            Threading.Thread.Sleep(2000)
            File.Delete(ini)
            ' The list sorts by name and the boxes show its first PC: append " 2" to that name, set port and timeout.
            OnWindow("windowfocus %1 key Tab End type "" 2""")
            OnWindow("windowfocus %1 key Tab Tab type " & newPort)
            OnWindow("windowfocus %1 key Tab type 3")
            ' Edit > Add PC (Right from the File menu opens Edit on its first item), then File > Save.
            OnWindow("mousemove --window %1 20 12 click 1 sleep 1 key Right sleep 1 key Return")
            OnWindow("mousemove --window %1 20 12 click 1 sleep 1 key Down sleep 1 key Return")
            Dim until = DateTime.Now.AddSeconds(30)
            While Not File.Exists(ini) AndAlso DateTime.Now < until
                Threading.Thread.Sleep(300)
            End While
            ' File > Exit
            OnWindow("mousemove --window %1 20 12 click 1 sleep 1 key Down Down sleep 1 key Return")
            Assert.True(window.WaitForExit(30000), "File > Exit did not end DapInit")

            Assert.Equal({"Alpha 2;127.0.0.1;True", "New PC Name;New IP address;False", "Zulu;127.0.0.2;False"}, File.ReadAllLines(ini).OrderBy(Function(l) l))
            Dim registry = File.ReadAllText(Path.Combine(inst.Folder, "registry", "LocalMachine", "software", "dravevio", "panorama", "sms", "lorbezo", "dapinit", "values.xml"))
            Assert.Contains(">" & newPort & "<", registry)
            Assert.Contains(">3<", registry)
            ' A new start sends to the saved PC on the saved port.
            Assert.Contains("Alpha 2: Received Message = Got Saved", RunWithArguments(inst, "Saved"))
        End Using
    End Sub
End Class

<CollectionDefinition("Alone on the display", DisableParallelization:=True)>
Public Class AloneOnTheDisplay
End Class
