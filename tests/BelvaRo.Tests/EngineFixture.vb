Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' The AGWPE stand-in (stubs/AgwpeEngine) running on a free port of this machine, with an echo
''' station, two nodes and the three mail stations, whose mail folders lie under Folder.
''' </summary>
Public Class EngineFixture
    Implements IDisposable
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "belvaro-engine-" & Process.GetCurrentProcess().Id)
    Public ReadOnly Port As Integer
    Private ReadOnly Engine As Process

    Public Sub New()
        Dim Probe As New TcpListener(IPAddress.Loopback, 0)
        Probe.Start()
        Port = CType(Probe.LocalEndpoint, IPEndPoint).Port
        Probe.Stop()
        Dim Output As String = Path.GetDirectoryName(GetType(EngineFixture).Assembly.Location)
        Dim Exe As String = Path.GetFullPath(Path.Combine(Output, "..", "..", "..", "..", "..", "stubs", "AgwpeEngine", "bin", Path.GetFileName(Path.GetDirectoryName(Output)), "net48", "AgwpeEngine.exe"))
        Dim Args As String = String.Format("""{0}"" --port {1} echo:N0ECH node:N0NOD node:N0ND2 bbs:N0BBS:""{2}"" winlink:N0WL:""{3}"" gateway:N0GW:""{4}""", Exe, Port, Mailbox("bbs"), Mailbox("winlink"), Mailbox("gateway"))
        Engine = Process.Start(New ProcessStartInfo("mono", Args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Engine.StandardOutput.ReadLine()
    End Sub

    ''' <summary>
    ''' The mail folder of a station: one folder per call inside.
    ''' </summary>
    Public Function Mailbox(ByVal Station As String, ByVal ParamArray Parts() As String) As String
        Return Path.Combine({Folder, Station}.Concat(Parts).ToArray())
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Engine.Kill()
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
    End Sub
End Class
