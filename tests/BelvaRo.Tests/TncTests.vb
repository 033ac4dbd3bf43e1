Imports System.Net
Imports System.Net.Sockets
Imports BelvaRo
Imports BelvaRo.My

''' <summary>
''' The TNC port against its stand-in (stubs/tnc): a pseudo-terminal whose far end logs what the
''' program writes. The tests run with stubs/tnc/modemlines.so preloaded, as the README says.
''' </summary>
Public Class TncTests
    Implements IDisposable
    ''' <summary>
    ''' Named with the process id so concurrent test processes get separate device paths; the start
    ''' script receives this path, and Dispose later finds the processes to stop by it.
    ''' </summary>
    Private ReadOnly Link As String = Path.Combine(Path.GetTempPath(), "belvaro-test-tnc-" & Process.GetCurrentProcess().Id)
    Private ReadOnly Log As String = Link & ".log"

    ''' <summary>
    ''' Runs stubs/tnc/start, found five directories above the test assembly's folder, with the link
    ''' and log paths quoted as two arguments, and fails the test at once unless the script exits
    ''' with 0.
    ''' </summary>
    Public Sub New()
        Dim Output As String = Path.GetDirectoryName(GetType(TncTests).Assembly.Location)
        Dim Start = Process.Start(New ProcessStartInfo(Path.GetFullPath(Path.Combine(Output, "..", "..", "..", "..", "..", "stubs", "tnc", "start")), """" & Link & """ """ & Log & """") With {.UseShellExecute = False})
        Start.WaitForExit()
        Assert.Equal(0, Start.ExitCode)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' pkill -f matches against the full command line, so every process started with the link
        ' path in its arguments is stopped before the log is deleted.
        Process.Start("pkill", "-f " & Link).WaitForExit()
        File.Delete(Log)
    End Sub

    Private Function Written() As String
        ' FileShare.ReadWrite lets the log be read while the other process still holds it open for
        ' writing.
        Using Reader As New FileStream(Log, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), Text As New StreamReader(Reader)
            Return Text.ReadToEnd()
        End Using
    End Function

    Private Function StartTnc() As BoatersMailFrm
        ResetData()
        WriteSettings("DIRECT")
        Dim Main = StartMain()
        ' Set after StartMain, so the TNC menu opens the link path.
        Boaters.MyComNum = Link
        Return Main
    End Function

    <Fact>
    Public Sub OpenSendsXflowThenTextAndMacrosThenCloses()
        Dim Main = StartTnc()
        Main.TncMenu.PerformClick()
        Assert.True(Main.SCScom1.IsOpen)
        Assert.True(Main.TncMenu.Checked)
        ' WaitFor polls because the bytes reach the log asynchronously; exact equality shows that
        ' XFLOW OFF and a CR are all that opening writes.
        Assert.True(WaitFor(Function() Written() = "XFLOW OFF" & vbCr))
        Main.SendTxt.Text = "mycall n0call"
        Click(Main.SendTxt, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Dim Macros = MyProject.Forms.MacroFrm
        Macros.MacroTxt.Text = "c n0bbs"
        Macros.AddCmd.PerformClick()
        Macros.MacroLst.SelectedIndex = 0
        Click(Macros.MacroLst, "OnDoubleClick")
        ' The typed line arrives as typed, while the macro entered as "c n0bbs" arrives
        ' upper-cased.
        Assert.True(WaitFor(Function() Written() = "XFLOW OFF" & vbCr & "mycall n0call" & vbCr & "C N0BBS" & vbCr))
        Main.TncMenu.PerformClick()
        Assert.False(Main.SCScom1.IsOpen)
        Assert.False(Main.TncMenu.Checked)
    End Sub

    <Fact>
    Public Sub EachPortIsRefusedWhileTheOtherIsOpen()
        Dim Main = StartTnc()
        Main.TncMenu.PerformClick()
        Dim Said = AnswerMsgBox()
        Main.AgwMenu.PerformClick()
        Assert.Equal("Agw Port open Error", Said(0))
        Assert.False(Main.AgwpePort1.IsOpen)
        ' Closing the TNC port first lets the AGW menu open against the listener; port 0 makes the
        ' system pick a free port.
        Main.TncMenu.PerformClick()
        Dim Engine As New TcpListener(IPAddress.Loopback, 0)
        Engine.Start()
        Boaters.MyAgwIpAdd = "127.0.0.1"
        Boaters.MyAgwIpPort = CStr(CType(Engine.LocalEndpoint, IPEndPoint).Port)
        Main.AgwMenu.PerformClick()
        Assert.True(Main.AgwpePort1.IsOpen)
        Said = AnswerMsgBox()
        Main.TncMenu.PerformClick()
        Assert.StartsWith("The AGW Port is open.", Said(1))
        Assert.False(Main.SCScom1.IsOpen)
        Engine.Stop()
    End Sub

    <Fact>
    Public Sub AMissingPortShowsItsError()
        Dim Main = StartTnc()
        Boaters.MyComNum = Link & "-missing"
        Dim Said = AnswerMsgBox()
        Main.TncMenu.PerformClick()
        Assert.Equal("Error Opening Com port", Said(0))
        Assert.False(Main.TncMenu.Checked)
    End Sub
End Class
