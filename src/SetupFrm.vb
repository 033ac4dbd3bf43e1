''' <summary>
''' Station and TNC settings. The BBS, WinLink and GateWay buttons open the route dialogs, which
''' commit their own values and fill the read-only route boxes here. OK writes BelvaRo.ini.
''' </summary>
Public Class SetupFrm

    Private Sub SetupFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On a first start this runs before the data folders exist, so only module variables are
        ' read.
        ComPortCombo.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
        CallSignTxt.Text = MyCall
        AliasTxt.Text = MyAlias
        HierAddTxt.Text = MyHierarchicalAdd
        XflowTxt.Text = MyXflow
        EchoTxt.Text = MyEcho
        ComPortCombo.Text = MyComNum
        If MyBits <> 0 Then BitsCombo.SelectedItem = CStr(MyBits)
        ParityCombo.SelectedItem = MyParity
        StopBitsCombo.SelectedItem = MyStopBits
        ShowRoute(MyBBS, BbsTypeConnect, BbsNode, BbsNodeDisCmd, BbsNodePrompt, BbsConCmdTxt, NodeDisCmdTxt, NodePromptTxt)
        ShowRoute(MyWinLink, WinTypeConnect, WinNode, WinNodeDisCmd, WinNodePrompt, WinConCmdTxt, WinNodeDisTxt, WinNodePromptTxt)
        ShowRoute(MyGateWay, GateTypeConnect, GateNode, GateNodeDisCmd, GateNodePrompt, GateConCmdTxt, GateDisCmdTxt, GateNodePromptTxt)
    End Sub

    ''' <summary>
    ''' Shows a route the way its dialog's OK writes it: "CALL", "CALL VIA D1,D2" or "N1/N2/CALL"
    ''' with the node commands and prompts joined by "/".
    ''' </summary>
    Private Sub ShowRoute(ByVal CallSign As String, ByVal TypeConnect As String, ByVal Node() As String, ByVal DisCmd() As String, ByVal Prompt() As String, ByVal ConBox As TextBox, ByVal DisBox As TextBox, ByVal PromptBox As TextBox)
        ConBox.Text = CallSign
        DisBox.Text = Nothing
        PromptBox.Text = Nothing
        Select Case TypeConnect
            Case "DIGIPEATER", "FLEX"
                ConBox.Text = CallSign & " VIA " & Join(Node, ",")
            Case "NODES"
                ConBox.Text = Join(Node, "/") & "/" & CallSign
                ' A last node may have no command or prompt; like OK, the text stops before it.
                DisBox.Text = Join(DisCmd, "/").TrimEnd("/"c)
                PromptBox.Text = Join(Prompt, "/").TrimEnd("/"c)
        End Select
    End Sub

    Private Sub BbsCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BbsCmd.Click
        BBSFrm.ShowDialog()
    End Sub

    Private Sub WinLinkCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WinLinkCmd.Click
        WinLinkFrm.ShowDialog()
    End Sub

    Private Sub GateWayCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GateWayCmd.Click
        GateFrm.ShowDialog()
    End Sub

    Private Sub AgwCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgwCmd.Click
        AgwSetupFrm.ShowDialog()
    End Sub

    Private Sub CancelCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelCmd.Click
        ' The fields here are dropped; what the route dialogs set stays set.
        Me.Dispose()
    End Sub

    Private Sub OkCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkCmd.Click
        ' The checks that AgwMenu_Click and TncMenu_Click make before a port opens. Each failing
        ' check overwrites ErrMsg, so only the last failure found is shown.
        Dim ErrMsg As String = ""
        If CallSignTxt.Text = "" Then ErrMsg = "You have to enter a Station Call Sign."
        If AliasTxt.Text = "" Then ErrMsg = "You have to enter a Station Alias."
        If XflowTxt.Text = "" Then ErrMsg = "You have to enter a XFLOW command."
        If EchoTxt.Text = "" Then ErrMsg = "You have to enter a ECHO Command."
        ' Only BBSFrm's OK sets MyBBS, and with it BbsTypeConnect.
        If MyBBS = "" Then ErrMsg = "You have to enter the Connect Command for your home BBS: click on the BBS button."
        If HierAddTxt.Text = "" Then ErrMsg = "You have to enter your Packet Radio Hierarchical Address."
        If ComPortCombo.Text = "" Then ErrMsg = "You have to enter a Com Port."
        If ParityCombo.Text = "" Then ErrMsg = "You have to choose the Parity."
        If BitsCombo.Text = "" Then ErrMsg = "You have to choose the Bits."
        If StopBitsCombo.Text = "" Then ErrMsg = "You have to choose the Stop Bits."
        If ErrMsg <> "" Then
            MsgBox(ErrMsg, MsgBoxStyle.Information, "BelvaRo Setup Form Error")
            Exit Sub
        End If
        MyCall = CallSignTxt.Text
        MyAlias = AliasTxt.Text
        MyHierarchicalAdd = HierAddTxt.Text
        MyXflow = XflowTxt.Text
        MyEcho = EchoTxt.Text
        MyComNum = ComPortCombo.Text
        MyBits = CShort(BitsCombo.Text)
        MyParity = ParityCombo.Text
        MyStopBits = StopBitsCombo.Text
        WriteIni()
        Me.Dispose()
    End Sub
End Class
