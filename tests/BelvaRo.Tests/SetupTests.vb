Imports BelvaRo
Imports BelvaRo.My

Public Class SetupTests
    ''' <summary>
    ''' The combos are set through SelectedItem, so each value must already be one of their items;
    ''' the COM port is set through Text, so any path is accepted.
    ''' </summary>
    Private Shared Sub FillStation(ByVal Setup As SetupFrm)
        Setup.CallSignTxt.Text = "N0CALL"
        Setup.AliasTxt.Text = "NCALL"
        Setup.HierAddTxt.Text = "N0CALL.#NCA.CA.USA.NOAM"
        Setup.XflowTxt.Text = "XFLOW OFF"
        Setup.EchoTxt.Text = "ECHO OFF"
        Setup.ComPortCombo.Text = "/tmp/tnc0"
        Setup.BitsCombo.SelectedItem = "7"
        Setup.ParityCombo.SelectedItem = "Even"
        Setup.StopBitsCombo.SelectedItem = "Two"
    End Sub

    ''' <summary>
    ''' The route dialogs push their fields into SetupFrm upper-cased: node calls joined by "/" with
    ''' the station call last, so n1, n2 and n0bbs become "N1/N2/N0BBS"; Setup OK then writes the
    ''' file that a restart reads back.
    ''' </summary>
    <Fact>
    Public Sub OkWritesSettingsThatStartReadsBack()
        ResetData()
        Dim Setup = MyProject.Forms.SetupFrm
        Setup.Show()
        Dim Bbs = MyProject.Forms.BBSFrm
        Bbs.Show()
        Bbs.BbsCallSignTxt.Text = "n0bbs"
        Click(Bbs.NodesOpt)
        Bbs.Node1Txt.Text = "n1" : Bbs.NodeDisCmd1Txt.Text = "bye" : Bbs.NodeProm1Txt.Text = "n1>"
        Bbs.Node2Txt.Text = "n2" : Bbs.NodeDisCmd2Txt.Text = "b" : Bbs.NodeProm2Txt.Text = "n2>"
        Click(Bbs.OK_Button)
        Dim WinLink = MyProject.Forms.WinLinkFrm
        WinLink.Show()
        WinLink.BbsCallSignTxt.Text = "n0wl"
        Click(WinLink.OK_Button)
        Assert.Equal({"N1/N2/N0BBS", "BYE/B", "N1>/N2>", "N0WL"}, {Setup.BbsConCmdTxt.Text, Setup.NodeDisCmdTxt.Text, Setup.NodePromptTxt.Text, Setup.WinConCmdTxt.Text})
        FillStation(Setup)
        Click(Setup.OkCmd)
        ' A successful OK disposes the form; refusals keep it open.
        Assert.True(Setup.IsDisposed)

        ' Restart empties the settings in memory, so every value asserted below comes from the
        ' written file.
        Restart()
        StartMain()
        Assert.Equal({"N0CALL", "NCALL", "N0CALL.#NCA.CA.USA.NOAM", "XFLOW OFF", "ECHO OFF", "/tmp/tnc0", "7", "Even", "Two"}, {Boaters.MyCall, Boaters.MyAlias, Boaters.MyHierarchicalAdd, Boaters.MyXflow, Boaters.MyEcho, Boaters.MyComNum, CStr(Boaters.MyBits), Boaters.MyParity, Boaters.MyStopBits})
        ' No gateway was defined, so MyGateWay reads back as an empty string.
        Assert.Equal({"N0BBS", "NODES", "N0WL", "DIRECT", ""}, {Boaters.MyBBS, Boaters.BbsTypeConnect, Boaters.MyWinLink, Boaters.WinTypeConnect, Boaters.MyGateWay})
        Assert.Equal({"N1", "N2"}, Boaters.BbsNode)
        Assert.Equal({"BYE", "B"}, Boaters.BbsNodeDisCmd)
        Assert.Equal({"N1>", "N2>"}, Boaters.BbsNodePrompt)
    End Sub

    <Fact>
    Public Sub NodesRouteWithoutTheLastNodesCommandsOpensAgain()
        ResetData()
        MyProject.Forms.SetupFrm.Show()
        Dim Reopened As New List(Of String)
        For Each Kind In {"BBSFrm", "WinLinkFrm", "GateFrm"}
            ' CallByName fetches the default instance of each dialog by its property name, so the
            ' same steps run for all three.
            Dim Dialog As Form = CallByName(MyProject.Forms, Kind, CallType.Get)
            Dialog.Show()
            ' The lambda captures the variable Dialog rather than its value, so after the
            ' reassignment below it searches the reopened dialog.
            Dim Field = Function(Name As String) Dialog.Controls.Find(Name, True)(0)
            Field("BbsCallSignTxt").Text = "n0stn"
            Click(Field("NodesOpt"))
            Field("Node1Txt").Text = "n1" : Field("NodeDisCmd1Txt").Text = "bye" : Field("NodeProm1Txt").Text = "n1>"
            ' Node 2 gets a call but no disconnect command or prompt, so OK must not accept the
            ' route.
            Field("Node2Txt").Text = "n2"
            Click(Field("OK_Button"))
            Dialog = CallByName(MyProject.Forms, Kind, CallType.Get)
            Dialog.Show()
            Reopened.Add(Field("Node2Txt").Text)
            Dialog.Dispose()
        Next
        Assert.Equal({"N2", "N2", "N2"}, Reopened)
    End Sub

    <Fact>
    Public Sub AgwSetupNamesABlankOrWrongRadioPort()
        ResetData()
        Dim Agw = MyProject.Forms.AgwSetupFrm
        Agw.Show()
        Dim Said As New List(Of String)
        ' The message box handler is registered before each OK click; a blank field and 16, which
        ' lies outside 1 to 15, each give their own message.
        For Each Port In {"", "16"}
            Agw.AgwPortNumTxt.Text = Port
            Dim Answer = AnswerMsgBox()
            Click(Agw.OkCmd)
            Said.Add(Answer(1))
        Next
        Agw.AgwPortNumTxt.Text = "1"
        ' Port 1 is in range, so OK closes and disposes the form.
        Click(Agw.OkCmd)
        Assert.Equal({"The AGW Radio Port field is blank. Please fill it in.", "Your AGW Radio Port number is less than 1 or greater than 15. Please correct this error."}, Said)
        Assert.True(Agw.IsDisposed)
    End Sub

    <Fact>
    Public Sub OkWithoutBbsRouteIsRefusedAndWritesNothing()
        ResetData()
        Dim Setup = MyProject.Forms.SetupFrm
        Setup.Show()
        FillStation(Setup)
        Dim Said = AnswerMsgBox()
        ' With no BBS route chosen, OK must refuse, write no ini and leave MyCall unset.
        Click(Setup.OkCmd)
        Assert.Equal("BelvaRo Setup Form Error", Said(0))
        Assert.Contains("BBS", Said(1))
        Assert.False(Setup.IsDisposed)
        Assert.False(File.Exists(DataFile("BelvaRo.ini")))
        Assert.Null(Boaters.MyCall)
    End Sub
End Class
