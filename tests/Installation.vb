Imports System.Net.Sockets
Imports System.Text

''' <summary>
''' A fresh installation made by the stand-in installer (stubs/install.sh) in a temporary folder,
''' with free ports, and the programs started from it as the README starts them (mono X.exe).
''' </summary>
Public NotInheritable Class Installation
    Implements IDisposable

    Public ReadOnly Folder As String
    Public ReadOnly InstalledDir As String
    Public ReadOnly Environment As New Dictionary(Of String, String)
    Public ReadOnly AdminPort As Integer = FreePort()
    Public ReadOnly FtpPort As Integer = FreePort()
    Public ReadOnly DapInitPort As Integer = FreePort()
    Private ReadOnly Started As New List(Of Process)

    Public Shared ReadOnly Property Root As String
        Get
            Dim dir = AppDomain.CurrentDomain.BaseDirectory
            While Not File.Exists(Path.Combine(dir, "stubs", "install.sh"))
                dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
            End While
            Return dir
        End Get
    End Property

    Public Sub New()
        Folder = Path.Combine(Path.GetTempPath(), "inst-" & Guid.NewGuid().ToString("N"))
        InstalledDir = Path.Combine(Folder, "installed")
        Dim install = New ProcessStartInfo("bash", """" & Path.Combine(Root, "stubs", "install.sh") & """ """ & Folder & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        install.EnvironmentVariables("ADMIN_PORT") = AdminPort.ToString()
        install.EnvironmentVariables("FTP_PORT") = FtpPort.ToString()
        install.EnvironmentVariables("DAPINIT_PORT") = DapInitPort.ToString()
        Using p = Process.Start(install)
            Dim output = p.StandardOutput.ReadToEnd() & p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception("install.sh failed: " & output)
        End Using
        For Each line In File.ReadAllLines(Path.Combine(Folder, "env"))
            Dim m = System.Text.RegularExpressions.Regex.Match(line, "^export (\w+)='?(.*?)'?$")
            If m.Success Then Environment(m.Groups(1).Value) = m.Groups(2).Value
        Next
    End Sub

    ''' <summary>Adds users (rows of UserInfo: name, password, level, folder) to the installation's Up.dll.</summary>
    Public Sub AddUsers(ByVal values As String)
        Dim info = New ProcessStartInfo("sqlite3", """" & Path.Combine(InstalledDir, "Up.dll") & """") With {
            .UseShellExecute = False, .RedirectStandardInput = True}
        Using p = Process.Start(info)
            p.StandardInput.WriteLine("INSERT INTO UserInfo VALUES " & values & ";")
            p.StandardInput.Close()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New Exception("sqlite3 could not add " & values)
        End Using
    End Sub

    Public Shared Function FreePort() As Integer
        Dim l = New TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ''' <summary>Starts `mono Exe Args` in the installed folder with the installation's environment.</summary>
    Public Function Start(ByVal exe As String, Optional ByVal args As String = "", Optional ByVal workDir As String = Nothing) As Process
        Dim info = New ProcessStartInfo("mono", """" & Path.Combine(InstalledDir, exe) & """ " & args) With {
            .UseShellExecute = False, .WorkingDirectory = If(workDir, InstalledDir),
            .RedirectStandardOutput = True, .RedirectStandardError = True}
        For Each pair In Environment
            info.EnvironmentVariables(pair.Key) = pair.Value
        Next
        Dim p = Process.Start(info)
        p.BeginOutputReadLine()
        p.BeginErrorReadLine()
        Started.Add(p)
        Return p
    End Function

    ''' <summary>Sends text to a TCP port on 127.0.0.1 and returns the reply, retrying the connection while the program starts.</summary>
    Public Shared Function Ask(ByVal port As Integer, ByVal message As String, Optional ByVal waitMs As Integer = 30000) As String
        Dim until = DateTime.Now.AddMilliseconds(waitMs)
        Do
            Try
                Using client = New TcpClient("127.0.0.1", port)
                    client.ReceiveTimeout = waitMs
                    Dim stream = client.GetStream()
                    If message IsNot Nothing Then
                        Dim bytes = Encoding.ASCII.GetBytes(message)
                        stream.Write(bytes, 0, bytes.Length)
                    End If
                    Dim buffer(8191) As Byte
                    Dim n = stream.Read(buffer, 0, buffer.Length)
                    Return Encoding.ASCII.GetString(buffer, 0, n)
                End Using
            Catch ex As SocketException When DateTime.Now < until
                Threading.Thread.Sleep(300)
            End Try
        Loop
    End Function

    ''' <summary>Waits until a window with this title is shown on the display (a form's window has its
    ''' title before its Load has run and it is mapped, and clicks on it are lost until then).</summary>
    Public Shared Function WaitForWindow(ByVal title As String, Optional ByVal waitMs As Integer = 30000) As Boolean
        Dim until = DateTime.Now.AddMilliseconds(waitMs)
        Do
            For Each line In Output("xwininfo", "-root -tree").Split(ChrW(10))
                If line.Contains("""" & title & """") AndAlso
                   Output("xwininfo", "-id " & line.Trim().Split(" "c)(0)).Contains("IsViewable") Then Return True
            Next
            If DateTime.Now > until Then Return False
            Threading.Thread.Sleep(300)
        Loop
    End Function

    Friend Shared Function Output(ByVal program As String, ByVal args As String) As String
        Using p = Process.Start(New ProcessStartInfo(program, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    Private Shared Function RunProcess(ByVal program As String, ByVal args As String) As Integer
        Using p = Process.Start(New ProcessStartInfo(program, args) With {.UseShellExecute = False})
            p.WaitForExit()
            Return p.ExitCode
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In Started
            Try
                If Not p.HasExited Then p.Kill()
                p.WaitForExit(5000)
            Catch
            End Try
        Next
        ' Programs run as children named after them (stubs/procname), and programs started by programs (Shell)
        ' are not in Started: end every process whose command line names this installation, and wait for them.
        Dim until = DateTime.Now.AddSeconds(15)
        While RunProcess("pkill", "-KILL -f """ & Folder & "/""") = 0 AndAlso DateTime.Now < until
            Threading.Thread.Sleep(200)
        End While
        Try
            Directory.Delete(Folder, True)
        Catch
        End Try
    End Sub
End Class
