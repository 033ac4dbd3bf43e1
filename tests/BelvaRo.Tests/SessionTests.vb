Imports BelvaRo
Imports BelvaRo.My

''' <summary>
''' Send Receive Mail over the AGW port with the BBS, WinLink 2000 station and internet gateway of
''' the AGWPE stand-in.
''' </summary>
Public Class SessionTests
    Implements IClassFixture(Of EngineFixture)
    ''' <summary>
    ''' xUnit builds one EngineFixture for the whole class and passes it to every test instance, so
    ''' its folder and mailboxes outlive a single test and must be cleared by the constructor.
    ''' </summary>
    Private ReadOnly Engine As EngineFixture
    ''' <summary>
    ''' Bytes count 0, 1, …, 255 and wrap for 700 bytes, so every byte value occurs and any change
    ''' in transfer shows in the byte-for-byte comparisons against temp\chart.bin.
    ''' </summary>
    Private Shared ReadOnly Chart() As Byte = Enumerable.Range(0, 700).Select(Function(I) CByte(I Mod 256)).ToArray()

    Public Sub New(ByVal Fixture As EngineFixture)
        Engine = Fixture
        ' xUnit runs this constructor before each test, so deleting the folder recursively drops
        ' mailboxes left by the previous test; a missing folder is simply skipped.
        If Directory.Exists(Engine.Folder) Then Directory.Delete(Engine.Folder, True)
    End Sub

    ''' <summary>
    ''' A mail as another BelvaRo station writes it, with the chart attached.
    ''' </summary>
    Private Shared Function ChartMail(ByVal ToAddress As String) As String()
        ' Headers, then a MIME multipart body with boundary XYZ whose second part carries Chart as
        ' one Base64 line of 936 characters (700 bytes need ceil(700/3) = 234 groups of 4), ended
        ' by "/EX".
        Return {"BelvaRo", "From: ka6abc@w0bbs", "Date: Tue, 15 Dec 2026 11:00:00", "To: " & ToAddress, "Subject: Chart", "Message-ID: <7.-163539.83277.BelvaRo-001@KA6ABC>", "MIME-version: 1.0",
            "Content-type: multipart/mixed; boundary=""XYZ""", "", "--XYZ", "Content-type: text/plain; charset=US-ASCII", "", "See the chart.", "", "--XYZ", "Content-type: Application/Octet-stream;",
            " name=""chart.bin""", "Content-transfer-encoding: BASE64", "Content-disposition: attachment; filename=""chart.bin""", "", Convert.ToBase64String(Chart), "--XYZ--", "/EX"}
    End Function

    ''' <summary>
    ''' A plain mail with no MIME headers and a bare call in From; its two body lines come back from
    ''' ReadFrm joined by CR LF.
    ''' </summary>
    Private Shared ReadOnly FuelMail() As String = {"From: KA6ABC", "To: N0CALL", "Date: Tue, 15 Dec 2026 10:00:00", "Subject: Fuel", "", "Need diesel at the dock.", "Call me on 145.55."}

    ''' <summary>
    ''' Puts mail waiting for N0CALL at a station of the stand-in.
    ''' </summary>
    Private Sub Waiting(ByVal Station As String, ByVal ParamArray Mails()() As String)
        Directory.CreateDirectory(Engine.Mailbox(Station, "N0CALL"))
        For I = 0 To Mails.Length - 1
            ' D12 pads the index to twelve digits, so the first mail is 000000000001.txt and the
            ' file names sort in the order the mails were passed.
            File.WriteAllLines(Engine.Mailbox(Station, "N0CALL", (I + 1).ToString("D12") & ".txt"), Mails(I))
        Next
    End Sub

    ''' <summary>
    ''' Writes an outbox mail through Create New Mail, of the kind that the check box sets.
    ''' </summary>
    Private Shared Sub Outbox(ByVal Kind As String, ByVal ToAddress As String, ByVal Subject As String, ByVal Body As String, Optional ByVal Attachment As String = Nothing)
        Dim Create = MyProject.Forms.CreateMailFrm
        Create.Show()
        Create.ToTxt.Text = ToAddress
        Create.SubjectTxt.Text = Subject
        Create.CreateMailTxt.Text = Body
        If Attachment IsNot Nothing Then Create.AttachLst.Items.Add(Attachment)
        ' Kind names a check box that Controls.Find looks for in nested containers too; an unknown
        ' name throws on the (0) index.
        Click(Create.Controls.Find(Kind, True)(0))
        ' Sending files the mail in the outbox folder; the tests expect a session to empty that
        ' folder and leave each mail in sent, which AssertSentReached compares.
        Create.SendCmd.PerformClick()
    End Sub

    ''' <summary>
    ''' Starts the program with the stand-in's stations as its routes, the BBS defined in BBS Setup
    ''' as the README says, and the AGW port open.
    ''' </summary>
    Private Function Start(ByVal ParamArray BbsRoute() As String) As BoatersMailFrm
        ' Clears every data folder and the settings kept in memory, so no mail or route from an
        ' earlier test reaches this one.
        ResetData()
        WriteSettings(BbsRoute)
        Dim Main = StartMain()
        ' These are assigned after the main form's Load has read BelvaRo.ini, so that read cannot
        ' replace them.
        Boaters.MyWinLink = "N0WL" : Boaters.WinTypeConnect = "DIRECT"
        Boaters.MyGateWay = "N0GW" : Boaters.GateTypeConnect = "DIRECT"
        ' Registered before the menu click because the click does not return while the dialog is
        ' open; the timer fills the form from inside the dialog loop.
        WhenOpen("BbsMenuFrm", Sub(Form)
                                   Dim Setup = DirectCast(Form, BbsMenuFrm)
                                   ' Values(I) goes into Fields(I), so both arrays must keep the
                                   ' same order; "Subject:" appears twice because SendSubTxt and
                                   ' SubjectTxt each take it.
                                   Dim Values = {"[SBBS", "BBS>", "LM", "SP", "KM", "RM", "SB", "B", "[End of Message]", "Msg#", "Subject:", "Enter message", "From:", "To:", "Date:", "Subject:"}
                                   Dim Fields = {Setup.BbsIdTxt, Setup.BbsPromptTxt, Setup.ListMineTxt, Setup.SendMsgTxt, Setup.RemMyMsgTxt, Setup.ReadMsgTxt, Setup.SendBullTxt, Setup.BbsDisTxt, Setup.EndOFMsgTxt, Setup.MsgNumTxt, Setup.SendSubTxt, Setup.EnterBodyTxt, Setup.FromTxt, Setup.ToTxt, Setup.DateTimeTxt, Setup.SubjectTxt}
                                   ' The fixed bound 15 matches the 16 pairs above; adding a field
                                   ' means raising it.
                                   For I = 0 To 15
                                       Fields(I).Text = Values(I)
                                   Next
                                   ' Closing the dialog ends its loop, so
                                   ' Main.BbsMenu.PerformClick below can return.
                                   Setup.CloseCmd.PerformClick()
                               End Sub)
        Main.BbsMenu.PerformClick()
        Boaters.MyAgwIpAdd = "127.0.0.1"
        Boaters.MyAgwIpPort = CStr(Engine.Port)
        ' The port opens while WaitFor pumps window messages, so the test polls the menu's check
        ' mark rather than reading it at once.
        Main.AgwMenu.PerformClick()
        Assert.True(WaitFor(Function() Main.AgwMenu.Checked))
        ' Written after ResetData has emptied the log folder; the Outbox calls attach this file.
        File.WriteAllBytes(DataFile("log", "chart.bin"), Chart)
        Return Main
    End Function

    ''' <summary>
    ''' Mail > Send Receive Mail to the station of that ConQuestionFrm button, until the link is down.
    ''' </summary>
    Private Shared Sub Session(ByVal Main As BoatersMailFrm, ByVal Button As String)
        ' Answers the station question with the named button; it is registered before SendMenu for
        ' the same dialog-loop reason as in Start.
        WhenOpen("ConQuestionFrm", Sub(Form) DirectCast(Form.Controls.Find(Button, True)(0), Button).PerformClick())
        Main.SendMenu.PerformClick()
        Assert.True(WaitFor(Function() Boaters.AgwConnectedFlag))
        ' The link going down marks the end of the session, and the longer limit leaves room for
        ' the whole exchange of mail.
        Assert.True(WaitFor(Function() Not Boaters.AgwConnectedFlag, 40))
    End Sub

    ''' <summary>
    ''' What ReadFrm shows for each inbox mail, by subject: from, body and attachments.
    ''' </summary>
    Private Shared Function Inbox(ByVal Main As BoatersMailFrm) As Dictionary(Of String, String)
        Click(Main.InBoxDirRad)
        Dim Shown As New Dictionary(Of String, String)
        ' Selecting one row at a time makes ReadFrm show exactly that mail.
        For I = 0 To Main.Data1.Rows.Count - 1
            Main.Data1.ClearSelection()
            Main.Data1.Rows(I).Selected = True
            Dim Read = MyProject.Forms.ReadFrm
            Read.Show()
            ' Keyed by subject, so a second mail with the same subject overwrites the first; for
            ' FuelMail the value is "KA6ABC|Need diesel at the dock.<CR LF>Call me on 145.55.|",
            ' the trailing bar meaning no attachments.
            Shown(Read.SubjectTxt.Text) = Read.FromTxt.Text & "|" & Read.ReadMailTxt.Text.Trim() & "|" & String.Join(",", Read.AttachedLst.Items.Cast(Of String))
            ' Disposing makes MyProject.Forms build a fresh ReadFrm next time, which then loads
            ' the newly selected row.
            Read.Dispose()
        Next
        Return Shown
    End Function

    ''' <summary>
    ''' Each mail in sent (but the one left out) reached the station whole, stored for the call of
    ''' its address: every line of the outbox file but the transport tag.
    ''' </summary>
    Private Sub AssertSentReached(ByVal Station As String, ByVal Calls() As String, Optional ByVal LeftOut As String = Nothing)
        ' Val reads the leading number of the name, so Val("12.bmf") = 12 and 9.bmf sorts before
        ' 12.bmf, keeping the order in which the mails were written.
        Dim Sent = Directory.GetFiles(DataFile("sent")).Where(Function(F) Path.GetFileName(F) <> LeftOut).OrderBy(Function(F) Val(Path.GetFileName(F))).ToList()
        Assert.Equal(Calls.Length, Sent.Count)
        For I = 0 To Calls.Length - 1
            ' Skip(1) drops the outbox file's first line, its transport tag; the station must have
            ' stored the remaining lines exactly, as the first file in the mailbox named by
            ' Calls(I).
            Assert.Equal(File.ReadAllLines(Sent(I)).Skip(1), File.ReadAllLines(Directory.GetFiles(Engine.Mailbox(Station, Calls(I)))(0)))
        Next
    End Sub

    ''' <summary>
    ''' One session must both fetch the two waiting mails and deliver the two outbox mails, then
    ''' leave no .bmf working files in temp, nothing at the station and nothing in outbox.
    ''' </summary>
    <Fact>
    Public Sub BbsDirectReceivesAndSends()
        Waiting("bbs", FuelMail, ChartMail("N0CALL@w0bbs"))
        Dim Main = Start("DIRECT")
        Outbox("SendPerCk", "alice@w0bbs", "Arrival", "Arriving Friday.")
        Outbox("SendPerCk", "bob@w1bbs", "Chart back", "Your chart.", DataFile("log", "chart.bin"))
        Session(Main, "BBSCmd")
        Assert.Empty(Directory.GetFiles(DataFile("temp"), "*.*").Where(Function(F) F.ToLower().EndsWith(".bmf")))
        Dim Shown = Inbox(Main)
        Assert.Equal({"Chart", "Fuel"}, Shown.Keys.OrderBy(Function(K) K))
        Assert.Equal("KA6ABC|Need diesel at the dock." & vbCrLf & "Call me on 145.55.|", Shown("Fuel"))
        Assert.Equal("ka6abc@w0bbs|See the chart.|chart.bin", Shown("Chart"))
        ' The Base64 attachment must be decoded into temp byte for byte.
        Assert.Equal(Chart, File.ReadAllBytes(DataFile("temp", "chart.bin")))
        Assert.Empty(Directory.GetFiles(Engine.Mailbox("bbs", "N0CALL")))
        Assert.Empty(Directory.GetFiles(DataFile("outbox")))
        AssertSentReached("bbs", {"ALICE", "BOB"})
    End Sub

    ''' <summary>
    ''' Each route line lists one entry per node, separated by slashes: node calls, their disconnect
    ''' commands, then their prompts.
    ''' </summary>
    <Fact>
    Public Sub BbsThroughTwoNodesReceivesSendsAndLeavesEachNode()
        Waiting("bbs", ChartMail("N0CALL@w0bbs"))
        Dim Main = Start("NODES", "N0NOD/N0ND2/", "BYE/BYE/", "N0NOD>/N0ND2>/")
        Outbox("SendPerCk", "alice@w0bbs", "Arrival", "Arriving Friday.")
        Session(Main, "BBSCmd")
        Assert.Equal("ka6abc@w0bbs|See the chart.|chart.bin", Inbox(Main)("Chart"))
        AssertSentReached("bbs", {"ALICE"})
        Dim Log = Main.TermTxt.Text
        ' The log must show the path built in order through each node and taken down in reverse,
        ' the second node before the first.
        Assert.True(Log.IndexOf("N0NOD} Connected to N0ND2") < Log.IndexOf("N0ND2} Connected to N0BBS"))
        Assert.True(Log.IndexOf("N0ND2} Returned to node N0ND2") < Log.IndexOf("N0NOD} Returned to node N0NOD"))
        Assert.Contains("N0NOD} Goodbye", Log)
        ' Mode must be back to Nothing once every node has been left.
        Assert.Null(Boaters.Mode)
    End Sub

    <Fact>
    Public Sub BbsSavesOnlyMailWithAFromLine()
        ' The first mail has no From line, so only the Fuel mail may reach the inbox.
        Waiting("bbs", {"To: N0CALL", "Subject: Anonymous", "", "Who sent this?"}, FuelMail)
        Dim Main = Start("DIRECT")
        Session(Main, "BBSCmd")
        Assert.Equal({"Fuel"}, Inbox(Main).Keys)
    End Sub

    <Fact>
    Public Sub BlankBbsFieldIsRefusedBeforeConnecting()
        Dim Main = Start("DIRECT")
        ' Blanks one BBS command after Start has filled them all, so this is the only field the
        ' check can report.
        MyProject.Forms.BbsMenuFrm.RemMyMsgTxt.Text = ""
        Dim Said = AnswerMsgBox()
        WhenOpen("ConQuestionFrm", Sub(Form) DirectCast(Form, ConQuestionFrm).BBSCmd.PerformClick())
        Main.SendMenu.PerformClick()
        Assert.Equal("On the Define BBS Form the Remove My Messages CMD is blank. Please enter a Remove My Messages CMD.", Said(1))
        ' Neither a pending nor an open link may exist, proving the check runs before any connect.
        Assert.False(Boaters.AgwConnectInProgress Or Boaters.AgwConnectedFlag)
    End Sub

    <Fact>
    Public Sub WinLinkReceivesAtItsFixedLinesAndSends()
        ' The two empty lines in the Weather body come back as a single blank line in ReadFrm, and
        ' the SMTP: prefix is gone from the From shown.
        Waiting("winlink", {"From: SMTP:alice@example.com", "Date: Tue, 15 Dec 2026 09:00:00", "To: N0CALL", "Subject: Weather", "", "Gale warning tonight.", "", "", "Stay in port."}, ChartMail("N0CALL"))
        Dim Main = Start("DIRECT")
        Outbox("SendWinCk", "alice@example.com", "Plans", "Leaving Monday.")
        Outbox("SendWinCk", "bob@example.com", "Chart back", "Your chart.", DataFile("log", "chart.bin"))
        Session(Main, "WinLinkCmd")
        Dim Shown = Inbox(Main)
        Assert.Equal("alice@example.com|Gale warning tonight." & vbCrLf & vbCrLf & "Stay in port.|", Shown("Weather"))
        ' For the MIME mail, the raw part lines starting at the boundary are shown as the body
        ' here, not the decoded text.
        Assert.StartsWith("ka6abc@w0bbs|--XYZ", Shown("Chart"))
        ' The stored inbox file begins with the transport tag "SMTP: ".
        Assert.Equal("SMTP: ", File.ReadAllLines(Directory.GetFiles(DataFile("inbox"))(0))(0))
        AssertSentReached("winlink", {"ALICE", "BOB"})
        Assert.Empty(Directory.GetFiles(Engine.Mailbox("winlink", "N0CALL")))
    End Sub

    <Fact>
    Public Sub GatewaySplitsMailAtEofAndSends()
        Waiting("gateway", FuelMail, ChartMail("N0CALL@example.com"))
        Dim Main = Start("DIRECT")
        ' A sent mail read before the session must not be sent again; AssertSentReached leaves
        ' 5.bmf out and still expects exactly two other sent files.
        PutMail("sent", 5, "n0call@w0bbs", "Old", "Read before the session.")
        Click(Main.SentDirRad)
        Main.Data1.Rows(0).Selected = True
        MyProject.Forms.ReadFrm.Show()
        MyProject.Forms.ReadFrm.CloseCmd.PerformClick()
        Outbox("SendGateCk", "alice@example.com", "Plans", "Leaving Monday.")
        Outbox("SendGateCk", "bob@example.com", "Chart back", "Your chart.", DataFile("log", "chart.bin"))
        Session(Main, "GateWayCmd")
        Assert.Empty(Directory.GetFiles(DataFile("temp"), "*.*").Where(Function(F) F.ToLower().EndsWith(".bmf")))
        Dim Shown = Inbox(Main)
        Assert.Equal({"Chart", "Fuel"}, Shown.Keys.OrderBy(Function(K) K))
        Assert.Equal("KA6ABC|Need diesel at the dock." & vbCrLf & "Call me on 145.55.|", Shown("Fuel"))
        Assert.Equal("ka6abc@w0bbs|See the chart.|chart.bin", Shown("Chart"))
        Assert.Equal(Chart, File.ReadAllBytes(DataFile("temp", "chart.bin")))
        AssertSentReached("gateway", {"ALICE", "BOB"}, "5.bmf")
    End Sub
End Class
