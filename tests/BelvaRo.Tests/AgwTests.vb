Imports System.Net
Imports System.Net.Sockets
Imports BelvaRo
Imports BelvaRo.My

''' <summary>
''' The AGW port and the packet terminal, against the AGWPE stand-in.
''' </summary>
Public Class AgwTests
    Implements IClassFixture(Of EngineFixture)
    Private ReadOnly Engine As EngineFixture

    Public Sub New(ByVal Fixture As EngineFixture)
        Engine = Fixture
    End Sub

    ''' <summary>
    ''' Starts the program with its AGW settings pointing at the stand-in.
    ''' </summary>
    Private Function StartForAgw() As BoatersMailFrm
        ResetData()
        WriteSettings("DIRECT")
        Dim Main = StartMain()
        Boaters.MyAgwIpAdd = "127.0.0.1"
        Boaters.MyAgwIpPort = CStr(Engine.Port)
        Return Main
    End Function

    ''' <summary>
    ''' As StartForAgw, then opens the AGW port from the Ports menu.
    ''' </summary>
    Private Function OpenAgw() As BoatersMailFrm
        Dim Main = StartForAgw()
        Main.AgwMenu.PerformClick()
        ' Opening is not assumed from the click: the test waits until the menu shows its check
        ' mark.
        Assert.True(WaitFor(Function() Main.AgwMenu.Checked))
        Return Main
    End Function

    ''' <summary>
    ''' AGW Commands > Connect to the echo station, as the user types its call.
    ''' </summary>
    Private Shared Sub ConnectToEcho(ByVal Main As BoatersMailFrm)
        ' The handler is registered before the menu click because the dialog opens from that
        ' click; the call is typed in lower case, and later asserts expect it as N0ECH.
        WhenOpen("AgwConDisFrm", Sub(Form)
                                     DirectCast(Form, AgwConDisFrm).DirectComboTxt.Text = "n0ech"
                                     DirectCast(Form, AgwConDisFrm).OK_Button.PerformClick()
                                 End Sub)
        Main.ConnectMenu.PerformClick()
        Assert.True(WaitFor(Function() Boaters.AgwConnectedFlag))
    End Sub

    <Fact>
    Public Sub ConnectTypeAndDisconnectOnTheTerminal()
        Dim Main = OpenAgw()
        ConnectToEcho(Main)
        Assert.Equal("N0ECH", Boaters.AgwConPath)
        Main.SendTxt.Text = "hello there"
        ' Pressing Enter (character 13) in SendTxt sends the line; the echo station answers each
        ' line as "N0ECH} " followed by it, which is what the wait looks for.
        Click(Main.SendTxt, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.True(WaitFor(Function() Main.TermTxt.Text.Contains("N0ECH} hello there")))
        Main.DisconnectMenu.PerformClick()
        ' After the disconnect the flag goes false and the path goes back to Nothing, not to an
        ' empty string.
        Assert.True(WaitFor(Function() Not Boaters.AgwConnectedFlag AndAlso Boaters.AgwConPath Is Nothing))
        Assert.Contains("*** DISCONNECTED From Station N0ECH", Main.TermTxt.Text)
    End Sub

    <Fact>
    Public Sub ConnectViaADigipeaterAndRefuseAnEmptyCall()
        Dim Main = OpenAgw()
        Dim Said As List(Of String) = Nothing
        ' Inside one dialog, OK with no call raises the message box answered through AnswerMsgBox,
        ' and Said(1) is checked for its text; then a Via list of target and digipeater is
        ' accepted.
        WhenOpen("AgwConDisFrm", Sub(Form)
                                     Dim Dialog = DirectCast(Form, AgwConDisFrm)
                                     Said = AnswerMsgBox()
                                     Dialog.OK_Button.PerformClick()
                                     Dialog.ViaComboTxt.Text = "n0ech,n0dg1"
                                     Dialog.OK_Button.PerformClick()
                                 End Sub)
        Main.ConnectMenu.PerformClick()
        Assert.Equal("You have to select a call sign to connect to or you have to type one in.", Said(1))
        Assert.True(WaitFor(Function() Boaters.AgwConnectedFlag))
        ' With N0DG1 as digipeater, the connected path still records only the target N0ECH.
        Assert.Equal("N0ECH", Boaters.AgwConPath)
        Main.DisconnectMenu.PerformClick()
        Assert.True(WaitFor(Function() Not Boaters.AgwConnectedFlag))
        ' A Via call with no digipeater is refused, and the window's X then closes the dialog.
        WhenOpen("AgwConDisFrm", Sub(Form)
                                     Dim Dialog = DirectCast(Form, AgwConDisFrm)
                                     Dialog.ViaComboTxt.Text = "n0ech"
                                     Said = AnswerMsgBox()
                                     Dialog.OK_Button.PerformClick()
                                     Dialog.Close()
                                 End Sub)
        Main.ConnectMenu.PerformClick()
        Assert.Equal("You have not entered a node or digi path. This is not allowed", Said(1))
        Assert.False(Boaters.AgwConnectInProgress)
    End Sub

    <Fact>
    Public Sub HeardListAndBeacon()
        Dim Main = OpenAgw()
        Main.MheardMenu.PerformClick()
        Assert.True(WaitFor(Function() Main.TermTxt.Text.Contains("N0BBS ")))
        ' The expected beacon goes from N0CALL to CQ, with " <BelvaRo>" after the typed beacon
        ' text on the monitor.
        Boaters.AGWBeaconTime = 2
        Boaters.MyAgwBeacon = "N0CALL mail box"
        Click(Main.AgwBeaconTimer, "OnTick")
        ' Lowered after the first tick, as AGW Setup's OK does while the port is open.
        Boaters.AGWBeaconTime = 1
        Click(Main.AgwBeaconTimer, "OnTick")
        Assert.True(WaitFor(Function() Main.MonitorTxt.Text.Contains("Fm N0CALL To CQ") AndAlso Main.MonitorTxt.Text.Contains("N0CALL mail box <BelvaRo>")))
    End Sub

    <Fact>
    Public Sub CallInUseLeavesThePortClosedUntilItIsFree()
        Dim Main = StartForAgw()
        Dim Said As List(Of String)
        ' A second client registers N0CALL with an 'X' frame and reads the engine's reply first,
        ' so the call is taken when the program opens its port.
        Using Other As New TcpClient("127.0.0.1", Engine.Port), Wire = Other.GetStream()
            WriteFrame(Wire, "X"c, "N0CALL", "")
            ReadFrame(Wire)
            Said = AnswerMsgBox()
            Main.AgwMenu.PerformClick()
            ' Two entries in Said mark that the message box was answered; the port must be closed
            ' by then.
            Assert.True(WaitFor(Function() Said.Count = 2 AndAlso Not Main.AgwpePort1.IsOpen))
            Assert.False(Main.AgwMenu.Checked)
        End Using
        Assert.Equal("N0CALL call sign already in use by AGW. Closing AGW port.", Said(1))
        ' Leaving the Using block closes the other client and frees the call, so this second open
        ' succeeds.
        Main.AgwMenu.PerformClick()
        Assert.True(WaitFor(Function() Main.AgwMenu.Checked))
    End Sub

    <Fact>
    Public Sub DisconnectWithMailWaitingKeepsTheLinkWorking()
        Dim Main = OpenAgw()
        ' Mail 3 is a normal outbox mail, while 4.txt holds only an "SP " line without an address
        ' and a "BelvaRo" line.
        PutMail("outbox", 3, "n0call@w0bbs", "Log", "Position 41N 70W.")
        WriteLines(DataFile("outbox", "4.txt"), "SP ", "BelvaRo")
        ConnectToEcho(Main)
        Main.DisconnectMenu.PerformClick()
        ' The disconnect is expected to leave two .bmf files in outbox; reconnecting and echoing
        ' afterwards shows the link still works.
        Assert.True(WaitFor(Function() Directory.GetFiles(DataFile("outbox"), "*.bmf").Length = 2))
        ConnectToEcho(Main)
        Main.SendTxt.Text = "still here"
        Click(Main.SendTxt, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.True(WaitFor(Function() Main.TermTxt.Text.Contains("N0ECH} still here")))
    End Sub

    <Fact>
    Public Sub MacrosConnectAndSendText()
        Dim Main = OpenAgw()
        Dim Macros = MyProject.Forms.MacroFrm
        ' Macros are entered in lower case but looked up in upper case, as AddCmd stores them.
        For Each Macro In {"hello all", "c n0ech via n0dg1", "how copy"}
            Macros.MacroTxt.Text = Macro
            Macros.AddCmd.PerformClick()
        Next
        Macros.MacroLst.SelectedIndex = Macros.MacroLst.Items.IndexOf("HELLO ALL")
        ' Sent before any connection, HELLO ALL is expected on the monitor; the C macro then
        ' connects through N0DG1, and HOW COPY goes over the link and is echoed back.
        Click(Macros.MacroLst, "OnDoubleClick")
        Assert.True(WaitFor(Function() Main.MonitorTxt.Text.Contains("HELLO ALL")))
        Macros.MacroLst.SelectedIndex = Macros.MacroLst.Items.IndexOf("C N0ECH VIA N0DG1")
        Click(Macros.MacroLst, "OnDoubleClick")
        Assert.True(WaitFor(Function() Boaters.AgwConnectedFlag))
        Macros.MacroLst.SelectedIndex = Macros.MacroLst.Items.IndexOf("HOW COPY")
        Click(Macros.MacroLst, "OnDoubleClick")
        Assert.True(WaitFor(Function() Main.TermTxt.Text.Contains("N0ECH} HOW COPY")))
    End Sub

    <Fact>
    Public Sub TextFilesAreSentAndReceived()
        Dim Main = OpenAgw()
        PutMail("outbox", 3, "n0call@w0bbs", "Log", "Position 41N 70W.")
        ConnectToEcho(Main)
        WhenOpen("OutBoxListFrm", Sub(Form)
                                      Dim Files = DirectCast(Form, OutBoxListFrm)
                                      Files.FileLst.SelectedIndex = 0
                                      Files.OK_Button.PerformClick()
                                  End Sub)
        Main.SendTxtFileMenu.PerformClick()
        ' Each line of the sent file comes back from the echo station with its "N0ECH} " prefix,
        ' up to the /EX line; the outbox is then expected to be empty.
        Assert.True(WaitFor(Function() Main.TermTxt.Text.Contains("N0ECH} Position 41N 70W." & vbCrLf & "N0ECH} /EX")))
        Assert.StartsWith("N0ECH} TEXT", Main.TermTxt.Text.Substring(Main.TermTxt.Text.IndexOf("N0ECH} TEXT")))
        Assert.Empty(Directory.GetFiles(DataFile("outbox")))
        ' The flash form is disposed as soon as it opens. The inbox should then hold one file with
        ' the text EchoStation sends when asked, which names N0ECH and the caller N0CALL.
        WhenOpen("JbFlashFrm", Sub(Form) Form.Dispose())
        Main.SaveEmailMenu.PerformClick()
        Assert.True(WaitFor(Function() Directory.GetFiles(DataFile("inbox")).Length = 1))
        Assert.Contains("A text file from N0ECH for N0CALL.", File.ReadAllText(Directory.GetFiles(DataFile("inbox"))(0)))
    End Sub

    ''' <summary>
    ''' The next frame the program wrote: its kind letter, call from, call to and data.
    ''' </summary>
    Private Shared Function ReadFrame(ByVal Source As NetworkStream) As String()
        ' Reads a frame the program wrote to the fake engine: a 36-byte header, then as many data
        ' bytes as bytes 28-31 give. With a length of 0, Data is empty and the second read is
        ' skipped.
        Assert.True(WaitFor(Function() Source.DataAvailable))
        Dim Header(35) As Byte
        Source.Read(Header, 0, 36)
        Dim Data(BitConverter.ToInt32(Header, 28) - 1) As Byte
        If Data.Length > 0 Then Source.Read(Data, 0, Data.Length)
        ' Calls are 10-byte fields with trailing NULs cut, so an 'X' frame for N0CALL returns
        ' {"X", "N0CALL", "", ""}.
        Dim CallAt = Function(Offset As Integer) System.Text.Encoding.ASCII.GetString(Header, Offset, 10).TrimEnd(ChrW(0))
        Return {ChrW(Header(4)), CallAt(8), CallAt(18), System.Text.Encoding.ASCII.GetString(Data)}
    End Function

    ''' <summary>
    ''' Writes a frame as the engine does: 36-byte header, little-endian length, then the data.
    ''' </summary>
    Private Shared Sub WriteFrame(ByVal Target As NetworkStream, ByVal Kind As Char, ByVal CallFrom As String, ByVal Data As String)
        ' The frame is 36 bytes plus one per data character; the port and PID bytes stay zero and
        ' the call to is always N0CALL. For 35 characters of data it is 71 bytes, with 35 at
        ' offset 28.
        Dim Frame(35 + Data.Length) As Byte
        Frame(4) = AscW(Kind)
        Text.Encoding.ASCII.GetBytes(CallFrom).CopyTo(Frame, 8)
        Text.Encoding.ASCII.GetBytes("N0CALL").CopyTo(Frame, 18)
        BitConverter.GetBytes(Data.Length).CopyTo(Frame, 28)
        Text.Encoding.ASCII.GetBytes(Data).CopyTo(Frame, 36)
        Target.Write(Frame, 0, Frame.Length)
    End Sub

    <Fact>
    Public Sub FramesConnectsRefusalsAndDisconnects()
        ResetData()
        WriteSettings("DIRECT")
        Dim Main = StartMain()
        ' Port 0 lets the system choose a free port; this listener plays the engine itself so the
        ' test sees each frame the program writes.
        Dim Listener As New TcpListener(IPAddress.Loopback, 0)
        Listener.Start()
        Boaters.MyAgwIpAdd = "127.0.0.1"
        Boaters.MyAgwIpPort = CStr(CType(Listener.LocalEndpoint, IPEndPoint).Port)
        Main.AgwMenu.PerformClick()
        Using Peer = Listener.AcceptTcpClient(), Wire = Peer.GetStream()
            ' Opening registers N0CALL first, then asks for monitoring with an 'm' frame.
            Assert.Equal({"X", "N0CALL", "", ""}, ReadFrame(Wire))
            Assert.Equal("m", ReadFrame(Wire)(0))
            ' The data ends with a NUL after the CR; the connect from N0XYZ must still set both
            ' the flag and the path.
            WriteFrame(Wire, "C"c, "N0XYZ", "*** CONNECTED With Station N0XYZ" & vbCr & ChrW(0))
            Assert.True(WaitFor(Function() Boaters.AgwConnectedFlag AndAlso Boaters.AgwConPath = "N0XYZ"))
            ' A second connect, from N0INT, while N0XYZ is linked: the program answers with a 'd'
            ' frame to N0INT, keeps N0XYZ as the path, and shows the request on the terminal.
            WriteFrame(Wire, "C"c, "N0INT", "*** CONNECTED To Station N0INT" & vbCr)
            Assert.Equal({"d", "N0CALL", "N0INT"}, ReadFrame(Wire).Take(3))
            Assert.Equal("N0XYZ", Boaters.AgwConPath)
            ' A disconnect from N0OTHER, which is not on the link, comes first; the state is
            ' checked only after N0XYZ's own disconnect.
            WriteFrame(Wire, "d"c, "N0OTHER", "*** DISCONNECTED From Station N0OTHER" & vbCr)
            WriteFrame(Wire, "d"c, "N0XYZ", "*** DISCONNECTED From Station N0XYZ" & vbCr)
            Assert.True(WaitFor(Function() Not Boaters.AgwConnectedFlag AndAlso Boaters.AgwConPath Is Nothing))
            Assert.Contains("Connect Request From N0INT", Main.TermTxt.Text)
        End Using
        Listener.Stop()
    End Sub
End Class
