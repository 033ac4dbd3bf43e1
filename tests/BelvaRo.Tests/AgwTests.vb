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
    ''' Starts the program with its AGW settings pointing at the stand-in, and opens the AGW port
    ''' from the Ports menu.
    ''' </summary>
    Private Function OpenAgw() As BoatersMailFrm
        ResetData()
        WriteSettings("DIRECT")
        Dim Main = StartMain()
        Boaters.MyAgwIpAdd = "127.0.0.1"
        Boaters.MyAgwIpPort = CStr(Engine.Port)
        Main.AgwMenu.PerformClick()
        Assert.True(WaitFor(Function() Main.AgwMenu.Checked))
        Return Main
    End Function

    <Fact>
    Public Sub ConnectTypeAndDisconnectOnTheTerminal()
        Dim Main = OpenAgw()
        WhenOpen("AgwConDisFrm", Sub(Form)
                                     DirectCast(Form, AgwConDisFrm).DirectComboTxt.Text = "n0ech"
                                     DirectCast(Form, AgwConDisFrm).OK_Button.PerformClick()
                                 End Sub)
        Main.ConnectMenu.PerformClick()
        Assert.True(WaitFor(Function() Boaters.AgwConnectedFlag))
        Assert.Equal("N0ECH", Boaters.AgwConPath)
        Main.SendTxt.Text = "hello there"
        Click(Main.SendTxt, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.True(WaitFor(Function() Main.TermTxt.Text.Contains("N0ECH} hello there")))
        Main.DisconnectMenu.PerformClick()
        Assert.True(WaitFor(Function() Not Boaters.AgwConnectedFlag AndAlso Boaters.AgwConPath Is Nothing))
        Assert.Contains("*** DISCONNECTED From Station N0ECH", Main.TermTxt.Text)
    End Sub
End Class
