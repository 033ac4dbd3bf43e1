''' <summary>
''' Edits how the program reaches its gateway station: directly, through up to three digipeaters,
''' through up to five Flexnet nodes, or through up to five nodes that each need a disconnect
''' command and a prompt. Load copies the shared GateTypeConnect, MyGateWay, GateNode,
''' GateNodeDisCmd and GateNodePrompt values into the text boxes, and the option handler switches
''' the layout between the four modes. The TextChanged handlers form a chain in which each field is
''' enabled only while the one before it has text. A field that gets cleared has its text parked in
''' its Tag, and that text comes back when the field ahead is filled again. OK checks the fields,
''' rewrites the shared values and writes the connect, disconnect and prompt strings into SetupFrm,
''' while Cancel puts back the mode saved at load.
''' </summary>
Public Class GateFrm
    ''' <summary>
    ''' Mode captured at load. The option buttons write GateTypeConnect as soon as they are clicked,
    ''' so this copy is what Cancel uses to undo those changes.
    ''' </summary>
    Private GateTypeConnectHold As String
    ''' <summary>
    ''' Commits the dialog. Each failed check shows a message and leaves with Exit Sub before any
    ''' shared array or MyGateWay is written, so the form stays open with those values unchanged.
    ''' Only a complete pass through a mode case reaches Dispose.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' y ends as the upper bound of the node array, and of the disconnect command and prompt
        ' arrays for NODES: the index of the last non-empty node field, or 0 when only the first
        ' is filled.
        Dim i, y As Short
        ' An empty gateway call sign overrides the selected option. Each array is cut to one empty
        ' slot, keeping a bound of 0, and forcing DIRECT sends the Select below down the direct
        ' branch, which stores an empty gateway and connect command.
        If BbsCallSignTxt.Text = vbNullString Then
            MyGateWay = vbNullString
            Node1Txt.Text = vbNullString
            ReDim GateNode(0)
            GateNode(0) = vbNullString
            ReDim GateNodeDisCmd(0)
            GateNodeDisCmd(0) = vbNullString
            ReDim GateNodePrompt(0)
            GateNodePrompt(0) = vbNullString
            GateTypeConnect = "DIRECT"
        End If
        Select Case GateTypeConnect
            Case "DIRECT"
                ' A direct connection is just the upper-cased gateway call sign, so SetupFrm's
                ' disconnect and prompt boxes are blanked.
                SetupFrm.GateDisCmdTxt.Text = vbNullString
                SetupFrm.GateNodePromptTxt.Text = vbNullString
                MyGateWay = BbsCallSignTxt.Text.ToUpper
                SetupFrm.GateConCmdTxt.Text = MyGateWay
            Case "DIGIPEATER"
                If Node1Txt.Text = vbNullString Then 'makesure we have at least one node
                    MsgBox("Digipeater call sign is missing", MsgBoxStyle.Information)
                    Exit Sub
                Else
                    y = 0
                    If Node2Txt.Text <> vbNullString Then y = 1
                    If Node3Txt.Text <> vbNullString Then y = 2
                    ' With Node1 and Node2 filled and Node3 empty, y is 1, so GateNode gets two
                    ' slots holding the upper-cased call signs.
                    ReDim GateNode(y)
                    GateNode(0) = Node1Txt.Text.ToUpper
                    If Node2Txt.Text <> vbNullString Then GateNode(1) = Node2Txt.Text.ToUpper
                    If Node3Txt.Text <> vbNullString Then GateNode(2) = Node3Txt.Text.ToUpper

                    SetupFrm.GateDisCmdTxt.Text = vbNullString
                    SetupFrm.GateNodePromptTxt.Text = vbNullString
                    MyGateWay = BbsCallSignTxt.Text.ToUpper
                    ' Builds the digipeater path in entry order. With gateway GW and digipeaters
                    ' D1 and D2, the loop yields "GW VIA D1,D2," and the Mid below cuts this to
                    ' "GW VIA D1,D2".
                    SetupFrm.GateConCmdTxt.Text = MyGateWay & " VIA "
                    For i = 0 To UBound(GateNode) Step 1
                        ' Joining stops at the first empty slot, so only the unbroken run of
                        ' entries from slot 0 reaches the command.
                        If GateNode(i) = vbNullString Then Exit For
                        SetupFrm.GateConCmdTxt.Text = SetupFrm.GateConCmdTxt.Text & GateNode(i) & ","
                    Next i
                    ' Node1 was checked as non-empty, so at least one comma was appended, and
                    ' dropping the last character removes only that comma.
                    SetupFrm.GateConCmdTxt.Text = Mid(SetupFrm.GateConCmdTxt.Text, 1, Len(SetupFrm.GateConCmdTxt.Text) - 1)

                End If
            ' Same steps as the digipeater case but with up to five nodes, so GateNode can reach a
            ' bound of 4.
            Case "FLEX"
                If Node1Txt.Text = vbNullString Then 'makesure we have at least one node
                    MsgBox("Flexnet call sign is missing", MsgBoxStyle.Information)
                    Exit Sub
                Else
                    y = 0
                    If Node2Txt.Text <> vbNullString Then y = 1
                    If Node3Txt.Text <> vbNullString Then y = 2
                    If Node4Txt.Text <> vbNullString Then y = 3
                    If Node5Txt.Text <> vbNullString Then y = 4
                    ReDim GateNode(y)
                    GateNode(0) = Node1Txt.Text.ToUpper
                    If Node2Txt.Text <> vbNullString Then GateNode(1) = Node2Txt.Text.ToUpper
                    If Node3Txt.Text <> vbNullString Then GateNode(2) = Node3Txt.Text.ToUpper
                    If Node4Txt.Text <> vbNullString Then GateNode(3) = Node4Txt.Text.ToUpper
                    If Node5Txt.Text <> vbNullString Then GateNode(4) = Node5Txt.Text.ToUpper

                    SetupFrm.GateDisCmdTxt.Text = vbNullString
                    SetupFrm.GateNodePromptTxt.Text = vbNullString
                    MyGateWay = BbsCallSignTxt.Text.ToUpper
                    ' Flexnet uses the same "VIA" form with comma separators. For example, gateway
                    ' GW through F1, F2 and F3 gives "GW VIA F1,F2,F3" after the trim.
                    SetupFrm.GateConCmdTxt.Text = MyGateWay & " VIA "
                    For i = 0 To UBound(GateNode) Step 1
                        If GateNode(i) = vbNullString Then Exit For
                        SetupFrm.GateConCmdTxt.Text = SetupFrm.GateConCmdTxt.Text & GateNode(i) & ","
                    Next i
                    SetupFrm.GateConCmdTxt.Text = Mid(SetupFrm.GateConCmdTxt.Text, 1, Len(SetupFrm.GateConCmdTxt.Text) - 1)

                End If
            Case "NODES"
                If Node1Txt.Text = vbNullString Then
                    MsgBox("Node call sign is missing", MsgBoxStyle.Information)
                    Exit Sub
                Else
                    y = 0
                    If Node2Txt.Text <> vbNullString Then y = 1
                    If Node3Txt.Text <> vbNullString Then y = 2
                    If Node4Txt.Text <> vbNullString Then y = 3
                    If Node5Txt.Text <> vbNullString Then y = 4
                    ' Only the first disconnect command and prompt are required. The rest get a
                    ' slot for each node, as Load and the disconnect through the nodes read them
                    ' by node number; an empty one stays Nothing.
                    If NodeDisCmd1Txt.Text = vbNullString Then
                        MsgBox("Node Disconnect Command is missing", MsgBoxStyle.Information)
                        Exit Sub
                    ElseIf NodeProm1Txt.Text = vbNullString Then
                        MsgBox("Node Prompt is missing.", MsgBoxStyle.Information)
                        Exit Sub
                    Else
                        ' The three arrays are resized only after both first-node checks pass. All
                        ' three get the same bound y, so any index that is valid for GateNode is
                        ' also valid for its command and prompt.
                        ReDim GateNode(y)
                        GateNode(0) = Node1Txt.Text.ToUpper
                        If Node2Txt.Text <> vbNullString Then GateNode(1) = Node2Txt.Text.ToUpper
                        If Node3Txt.Text <> vbNullString Then GateNode(2) = Node3Txt.Text.ToUpper
                        If Node4Txt.Text <> vbNullString Then GateNode(3) = Node4Txt.Text.ToUpper
                        If Node5Txt.Text <> vbNullString Then GateNode(4) = Node5Txt.Text.ToUpper

                        ReDim GateNodeDisCmd(y)
                        GateNodeDisCmd(0) = NodeDisCmd1Txt.Text.ToUpper
                        If NodeDisCmd2Txt.Text <> vbNullString Then GateNodeDisCmd(1) = NodeDisCmd2Txt.Text.ToUpper
                        If NodeDisCmd3Txt.Text <> vbNullString Then GateNodeDisCmd(2) = NodeDisCmd3Txt.Text.ToUpper
                        If NodeDisCmd4Txt.Text <> vbNullString Then GateNodeDisCmd(3) = NodeDisCmd4Txt.Text.ToUpper
                        If NodeDisCmd5Txt.Text <> vbNullString Then GateNodeDisCmd(4) = NodeDisCmd5Txt.Text.ToUpper

                        ReDim GateNodePrompt(y)
                        GateNodePrompt(0) = NodeProm1Txt.Text.ToUpper
                        If NodeProm2Txt.Text <> vbNullString Then GateNodePrompt(1) = NodeProm2Txt.Text.ToUpper
                        If NodeProm3Txt.Text <> vbNullString Then GateNodePrompt(2) = NodeProm3Txt.Text.ToUpper
                        If NodeProm4Txt.Text <> vbNullString Then GateNodePrompt(3) = NodeProm4Txt.Text.ToUpper
                        If NodeProm5Txt.Text <> vbNullString Then GateNodePrompt(4) = NodeProm5Txt.Text.ToUpper

                        SetupFrm.GateDisCmdTxt.Text = vbNullString
                        SetupFrm.GateNodePromptTxt.Text = vbNullString
                        MyGateWay = BbsCallSignTxt.Text.ToUpper
                        ' The connect string lists each node and then the gateway, separated by
                        ' slashes. Because the gateway is appended last, there is no trailing
                        ' separator to trim: nodes N1 and N2 with gateway GW give "N1/N2/GW".
                        SetupFrm.GateConCmdTxt.Text = vbNullString
                        For i = 0 To UBound(GateNode) Step 1
                            If GateNode(i) = vbNullString Then Exit For
                            SetupFrm.GateConCmdTxt.Text = SetupFrm.GateConCmdTxt.Text & GateNode(i) & "/"
                        Next i
                        SetupFrm.GateConCmdTxt.Text = SetupFrm.GateConCmdTxt.Text & MyGateWay
                        ' Disconnect commands are joined with slashes up to the first empty slot.
                        ' Commands B1 and B2 build "B1/B2/", and the Mid below cuts this to
                        ' "B1/B2".
                        For i = 0 To UBound(GateNodeDisCmd) Step 1
                            If GateNodeDisCmd(i) = vbNullString Then Exit For
                            SetupFrm.GateDisCmdTxt.Text = SetupFrm.GateDisCmdTxt.Text & GateNodeDisCmd(i) & "/"
                        Next i
                        ' Slot 0 was required to be non-empty, so the string has at least one
                        ' slash here, and the trim never works on an empty string.
                        SetupFrm.GateDisCmdTxt.Text = Mid(SetupFrm.GateDisCmdTxt.Text, 1, Len(SetupFrm.GateDisCmdTxt.Text) - 1)

                        ' Prompts are joined and trimmed by the same rule. Like every other stored
                        ' value they are upper-cased, so prompts p1 and p2 become "P1/P2" in
                        ' SetupFrm.
                        For i = 0 To UBound(GateNodePrompt) Step 1
                            If GateNodePrompt(i) = vbNullString Then Exit For
                            SetupFrm.GateNodePromptTxt.Text = SetupFrm.GateNodePromptTxt.Text & GateNodePrompt(i) & "/"
                        Next i
                        SetupFrm.GateNodePromptTxt.Text = Mid(SetupFrm.GateNodePromptTxt.Text, 1, Len(SetupFrm.GateNodePromptTxt.Text) - 1)

                    End If
                End If
        End Select
        ' Disposing closes the form. What survives is what was written to the shared values and
        ' SetupFrm above; the texts parked in the boxes' Tags are lost.
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Only the mode needs restoring here. The option buttons change GateTypeConnect immediately,
    ''' while MyGateWay and the three arrays are written only by OK.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        GateTypeConnect = GateTypeConnectHold
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Shared click handler for all four mode buttons. It unchecks the other three buttons itself,
    ''' lays out the group boxes and instruction text for the chosen mode, and clears Node1Txt.
    ''' </summary>
    Private Sub BbsOpt(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DirectOpt.Click, FlexOpt.Click, NodesOpt.Click, DigiesOpt.Click
        Dim loc As Point
        If sender.equals(DirectOpt) Then
            DigiesOpt.Checked = False : FlexOpt.Checked = False : NodesOpt.Checked = False
            NodesGrpBox.Visible = False : InsLbl.Text = "Direct connect just enter GateWay Call Sign." : NDisCmdGrpBox.Visible = False : NodePromptGrpBox.Visible = False
            ' Node1Txt is cleared before the new mode is assigned, so its TextChanged handler
            ' cascades under the previous mode. That parks and blanks whichever fields the old
            ' mode had chained. If Node1Txt was already empty, no event fires and nothing
            ' downstream changes.
            Node1Txt.Text = vbNullString
            GateTypeConnect = "DIRECT"
        End If

        If sender.equals(DigiesOpt) Then
            DirectOpt.Checked = False : FlexOpt.Checked = False : NodesOpt.Checked = False
            ' Digipeater mode offers three node boxes. Node4Txt and Node5Txt are hidden but not
            ' cleared.
            Node4Txt.Visible = False : Node5Txt.Visible = False
            ' The digipeater and Flexnet layouts both put the node group at X 136, Y 186.
            loc.X = 136 : loc.Y = 186 : NodesGrpBox.Location = loc : NodesGrpBox.Text = "GateWay Connect Through Digipeaters" : NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Digipeaters." & vbNewLine & "Enter them in the order that they will be passed through." & vbNewLine & _
                "Note you do not have to use all three Digi Fields." : NDisCmdGrpBox.Visible = False : NodePromptGrpBox.Visible = False
            Node1Txt.Text = vbNullString
            GateTypeConnect = "DIGIPEATER"
        End If

        If sender.equals(FlexOpt) Then
            DirectOpt.Checked = False : DigiesOpt.Checked = False : NodesOpt.Checked = False
            ' Flexnet mode shows all five node boxes again, in case digipeater mode had hidden the
            ' last two.
            Node4Txt.Visible = True : Node5Txt.Visible = True
            loc.X = 136 : loc.Y = 186 : NodesGrpBox.Location = loc : NodesGrpBox.Text = "GateWay Connect Through Flexnet Nodes" : NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Flexnet Nodes" & vbNewLine & "Enter them in the order that they will be passed through." & vbNewLine & _
                "Note you do not have to use all five FlexNet Node Fields." : NDisCmdGrpBox.Visible = False : NodePromptGrpBox.Visible = False
            Node1Txt.Text = vbNullString : GateTypeConnect = "FLEX"
        End If

        If sender.equals(NodesOpt) Then
            DirectOpt.Checked = False : DigiesOpt.Checked = False : FlexOpt.Checked = False
            Node4Txt.Visible = True : Node5Txt.Visible = True
            ' Nodes mode is the only mode that shows the disconnect-command and prompt groups, and
            ' it moves the node group to X 12 instead of 136.
            loc.X = 12 : loc.Y = 186 : NodesGrpBox.Location = loc : NodesGrpBox.Text = "GateWay Connect Through Nodes" : NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Nodes" & vbNewLine & "Enter them in the order that they will be passed through." & vbNewLine & _
                "Note you do not have to use all five Node Fields." & vbNewLine & "Enter Node Disconnect Commands and Node Prompts for each Node you have entered." : NDisCmdGrpBox.Visible = True : NodePromptGrpBox.Visible = True
            Node1Txt.Text = vbNullString
            GateTypeConnect = "NODES"
        End If
    End Sub

    ''' <summary>
    ''' Head of the enable chain. In digipeater and Flexnet modes the next link is Node2Txt. In
    ''' nodes mode the next link is this node's disconnect command, then its prompt, and only then
    ''' Node2Txt. Emptying this box disables the next field, parks its text in Tag and blanks it,
    ''' which raises that field's own handler, so the rest of the chain clears in turn.
    ''' </summary>
    Private Sub Node1Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Node1Txt.TextChanged
        Select Case GateTypeConnect
            Case "DIGIPEATER", "FLEX"
                If Node1Txt.Text <> vbNullString Then
                    Node2Txt.Enabled = True
                    ' Refilling restores whatever was parked. Tag is Nothing until something has
                    ' been parked there, and assigning Nothing to Text leaves the box empty.
                    Node2Txt.Text = Node2Txt.Tag
                Else
                    Node2Txt.Enabled = False
                    ' The copy to Tag must come before the blanking, or an empty string would be
                    ' parked and the entry lost.
                    Node2Txt.Tag = Node2Txt.Text
                    Node2Txt.Text = vbNullString
                End If
            Case "NODES"
                If Node1Txt.Text <> vbNullString Then
                    ' In nodes mode a filled call sign opens its own disconnect-command box rather
                    ' than the next node's box.
                    NodeDisCmd1Txt.Enabled = True
                    NodeDisCmd1Txt.Text = NodeDisCmd1Txt.Tag
                Else
                    NodeDisCmd1Txt.Enabled = False
                    NodeDisCmd1Txt.Tag = NodeDisCmd1Txt.Text
                    NodeDisCmd1Txt.Text = vbNullString
                End If
        End Select
    End Sub
    ''' <summary>
    ''' A node's prompt box opens only once its disconnect command has text. This mirrors OK's
    ''' requirement of both values for the first node.
    ''' </summary>
    Private Sub NodeDisCmd1Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodeDisCmd1Txt.TextChanged
        If NodeDisCmd1Txt.Text <> vbNullString Then
            NodeProm1Txt.Enabled = True
            NodeProm1Txt.Text = NodeProm1Txt.Tag
        Else
            NodeProm1Txt.Enabled = False
            NodeProm1Txt.Tag = NodeProm1Txt.Text
            NodeProm1Txt.Text = vbNullString
        End If
    End Sub
    ''' <summary>
    ''' The prompt is the last link for node 1, so it is the prompt, not the call sign, that gates
    ''' Node2Txt in nodes mode.
    ''' </summary>
    Private Sub NodeProm1Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodeProm1Txt.TextChanged
        If NodeProm1Txt.Text <> vbNullString Then
            Node2Txt.Enabled = True
            Node2Txt.Text = Node2Txt.Tag
        Else
            Node2Txt.Enabled = False
            Node2Txt.Tag = Node2Txt.Text
            Node2Txt.Text = vbNullString
        End If
    End Sub
    ''' <summary>
    ''' Middle link, following the same pattern as Node1Txt. It passes on to Node3Txt, or in nodes
    ''' mode to the second disconnect command.
    ''' </summary>
    Private Sub Node2Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Node2Txt.TextChanged
        Select Case GateTypeConnect
            Case "DIGIPEATER", "FLEX"
                If Node2Txt.Text <> vbNullString Then
                    Node3Txt.Enabled = True
                    Node3Txt.Text = Node3Txt.Tag
                Else
                    Node3Txt.Enabled = False
                    Node3Txt.Tag = Node3Txt.Text
                    Node3Txt.Text = vbNullString
                End If
            Case "NODES"
                If Node2Txt.Text <> vbNullString Then
                    NodeDisCmd2Txt.Enabled = True
                    NodeDisCmd2Txt.Text = NodeDisCmd2Txt.Tag
                Else
                    NodeDisCmd2Txt.Enabled = False
                    NodeDisCmd2Txt.Tag = NodeDisCmd2Txt.Text
                    NodeDisCmd2Txt.Text = vbNullString
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Second node's disconnect command gates its prompt, as for node 1.
    ''' </summary>
    Private Sub NodeDisCmd2Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodeDisCmd2Txt.TextChanged
        If NodeDisCmd2Txt.Text <> vbNullString Then
            NodeProm2Txt.Enabled = True
            NodeProm2Txt.Text = NodeProm2Txt.Tag
        Else
            NodeProm2Txt.Enabled = False
            NodeProm2Txt.Tag = NodeProm2Txt.Text
            NodeProm2Txt.Text = vbNullString
        End If
    End Sub

    ''' <summary>
    ''' Second prompt gates the third node's call sign, so in nodes mode a node box opens only after
    ''' the full set for the node before it.
    ''' </summary>
    Private Sub NodeProm2Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodeProm2Txt.TextChanged
        If NodeProm2Txt.Text <> vbNullString Then
            Node3Txt.Enabled = True
            Node3Txt.Text = Node3Txt.Tag
        Else
            Node3Txt.Enabled = False
            Node3Txt.Tag = Node3Txt.Text
            Node3Txt.Text = vbNullString
        End If
    End Sub
    ''' <summary>
    ''' Passes on to Node4Txt, or in nodes mode to the third disconnect command.
    ''' </summary>
    Private Sub Node3Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Node3Txt.TextChanged
        Select Case GateTypeConnect
            Case "DIGIPEATER", "FLEX"
                If Node3Txt.Text <> vbNullString Then
                    Node4Txt.Enabled = True
                    Node4Txt.Text = Node4Txt.Tag
                Else
                    Node4Txt.Enabled = False
                    Node4Txt.Tag = Node4Txt.Text
                    Node4Txt.Text = vbNullString
                End If
            Case "NODES"
                If Node3Txt.Text <> vbNullString Then
                    NodeDisCmd3Txt.Enabled = True
                    NodeDisCmd3Txt.Text = NodeDisCmd3Txt.Tag
                Else
                    NodeDisCmd3Txt.Enabled = False
                    NodeDisCmd3Txt.Tag = NodeDisCmd3Txt.Text
                    NodeDisCmd3Txt.Text = vbNullString
                End If

        End Select
    End Sub
    ''' <summary>
    ''' Third disconnect command gates the third prompt.
    ''' </summary>
    Private Sub NodeDisCmd3Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodeDisCmd3Txt.TextChanged
        If NodeDisCmd3Txt.Text <> vbNullString Then
            NodeProm3Txt.Enabled = True
            NodeProm3Txt.Text = NodeProm3Txt.Tag
        Else
            NodeProm3Txt.Enabled = False
            NodeProm3Txt.Tag = NodeProm3Txt.Text
            NodeProm3Txt.Text = vbNullString
        End If
    End Sub

    ''' <summary>
    ''' Third prompt gates Node4Txt in nodes mode.
    ''' </summary>
    Private Sub NodeProm3Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodeProm3Txt.TextChanged
        If NodeProm3Txt.Text <> vbNullString Then
            Node4Txt.Enabled = True
            Node4Txt.Text = Node4Txt.Tag
        Else
            Node4Txt.Enabled = False
            Node4Txt.Tag = Node4Txt.Text
            Node4Txt.Text = vbNullString
        End If
    End Sub

    ''' <summary>
    ''' Passes on to Node5Txt, or in nodes mode to the fourth disconnect command.
    ''' </summary>
    Private Sub Node4Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Node4Txt.TextChanged
        Select Case GateTypeConnect
            Case "DIGIPEATER", "FLEX"
                If Node4Txt.Text <> vbNullString Then
                    Node5Txt.Enabled = True
                    Node5Txt.Text = Node5Txt.Tag
                Else
                    Node5Txt.Enabled = False
                    Node5Txt.Tag = Node5Txt.Text
                    Node5Txt.Text = vbNullString
                End If
            Case "NODES"
                If Node4Txt.Text <> vbNullString Then
                    NodeDisCmd4Txt.Enabled = True
                    NodeDisCmd4Txt.Text = NodeDisCmd4Txt.Tag
                Else
                    NodeDisCmd4Txt.Enabled = False
                    NodeDisCmd4Txt.Tag = NodeDisCmd4Txt.Text
                    NodeDisCmd4Txt.Text = vbNullString
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Fourth disconnect command gates the fourth prompt.
    ''' </summary>
    Private Sub NodeDisCmd4Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodeDisCmd4Txt.TextChanged
        If NodeDisCmd4Txt.Text <> vbNullString Then
            NodeProm4Txt.Enabled = True
            NodeProm4Txt.Text = NodeProm4Txt.Tag
        Else
            NodeProm4Txt.Enabled = False
            NodeProm4Txt.Tag = NodeProm4Txt.Text
            NodeProm4Txt.Text = vbNullString
        End If
    End Sub

    ''' <summary>
    ''' Fourth prompt gates Node5Txt in nodes mode.
    ''' </summary>
    Private Sub NodeProm4Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodeProm4Txt.TextChanged
        If NodeProm4Txt.Text <> vbNullString Then
            Node5Txt.Enabled = True
            Node5Txt.Text = Node5Txt.Tag
        Else
            Node5Txt.Enabled = False
            Node5Txt.Tag = Node5Txt.Text
            Node5Txt.Text = vbNullString
        End If
    End Sub
    ''' <summary>
    ''' End of the node chain. There is no sixth node, so outside nodes mode nothing follows
    ''' Node5Txt, and inside it only the fifth disconnect command does.
    ''' </summary>
    Private Sub Node5Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Node5Txt.TextChanged
        If GateTypeConnect = "NODES" Then
            If Node5Txt.Text <> vbNullString Then
                NodeDisCmd5Txt.Enabled = True
                NodeDisCmd5Txt.Text = NodeDisCmd5Txt.Tag
            Else
                NodeDisCmd5Txt.Enabled = False
                NodeDisCmd5Txt.Tag = NodeDisCmd5Txt.Text
                NodeDisCmd5Txt.Text = vbNullString
            End If
        End If
    End Sub
    ''' <summary>
    ''' Last link of the whole chain in nodes mode; the fifth prompt gates nothing further.
    ''' </summary>
    Private Sub NodeDisCmd5Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NodeDisCmd5Txt.TextChanged
        If NodeDisCmd5Txt.Text <> vbNullString Then
            NodeProm5Txt.Enabled = True
            NodeProm5Txt.Text = NodeProm5Txt.Tag
        Else
            NodeProm5Txt.Enabled = False
            NodeProm5Txt.Tag = NodeProm5Txt.Text
            NodeProm5Txt.Text = vbNullString
        End If
    End Sub

    ''' <summary>
    ''' Fills the dialog from the shared values. Tags for the later fields are set first and
    ''' Node1Txt.Text is assigned last, because that assignment, when it changes the text, fires the
    ''' enable chain, and each handler copies its successor's Tag into Text. For example, in nodes
    ''' mode with GateNode bounded at 1, setting Node1Txt restores disconnect 1, which restores
    ''' prompt 1, which restores Node2Txt, then disconnect 2 and prompt 2.
    ''' </summary>
    Private Sub GateFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim loc As Point
        ' Saved before the default below can rewrite GateTypeConnect, so Cancel returns it to
        ' exactly what it was, including empty.
        GateTypeConnectHold = GateTypeConnect
        ' An unset mode is treated as direct and written back as DIRECT.
        If GateTypeConnect = vbNullString Or GateTypeConnect = "DIRECT" Then
            DirectOpt.Checked = True : DigiesOpt.Checked = False : FlexOpt.Checked = False : NodesOpt.Checked = False
            NodesGrpBox.Visible = False : InsLbl.Text = "Direct connect just enter GateWay Call Sign." : NDisCmdGrpBox.Visible = False : NodePromptGrpBox.Visible = False
            GateTypeConnect = "DIRECT"
            BbsCallSignTxt.Text = MyGateWay
        End If
        If GateTypeConnect = "DIGIPEATER" Then 'Digipeater Stuff
            DigiesOpt.Checked = True : DirectOpt.Checked = False : FlexOpt.Checked = False : NodesOpt.Checked = False
            Node4Txt.Visible = False : Node5Txt.Visible = False
            loc.X = 136 : loc.Y = 186 : NodesGrpBox.Location = loc : NodesGrpBox.Text = "GateWay Connect Through Digipeaters" : NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Digipeaters." & vbNewLine & "Enter them in the order that they will be passed through." & vbNewLine & _
                "Note you do not have to use all three Digi Fields." : NDisCmdGrpBox.Visible = False : NodePromptGrpBox.Visible = False
            BbsCallSignTxt.Text = MyGateWay
            ' UBound decides how many Tags to seed. A bound of 2 seeds Node2Txt and Node3Txt from
            ' slots 1 and 2 before Node1Txt.Text starts the chain.
            Select Case UBound(GateNode)
                Case 0
                    Node1Txt.Text = GateNode(0)
                Case 1
                    Node2Txt.Tag = GateNode(1)
                    Node1Txt.Text = GateNode(0)
                Case 2
                    Node2Txt.Tag = GateNode(1)
                    Node3Txt.Tag = GateNode(2)
                    Node1Txt.Text = GateNode(0)
            End Select
        End If
        If GateTypeConnect = "FLEX" Then 'FlexNet Stuff
            FlexOpt.Checked = True : DirectOpt.Checked = False : DigiesOpt.Checked = False : NodesOpt.Checked = False
            Node4Txt.Visible = True : Node5Txt.Visible = True
            loc.X = 136 : loc.Y = 186 : NodesGrpBox.Location = loc : NodesGrpBox.Text = "GateWay Connect Through Flexnet Nodes" : NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Flexnet Nodes" & vbNewLine & "Enter them in the order that they will be passed through." & vbNewLine & _
                "Note you do not have to use all five FlexNet Node Fields." : NDisCmdGrpBox.Visible = False : NodePromptGrpBox.Visible = False
            BbsCallSignTxt.Text = MyGateWay
            ' Each larger bound seeds one more Tag. With a bound of 4, all of Node2Txt to Node5Txt
            ' are seeded, and the chain restores them one after another.
            Select Case UBound(GateNode)
                Case 0
                    Node1Txt.Text = GateNode(0)
                Case 1
                    Node2Txt.Tag = GateNode(1)
                    Node1Txt.Text = GateNode(0)
                Case 2
                    Node2Txt.Tag = GateNode(1)
                    Node3Txt.Tag = GateNode(2)
                    Node1Txt.Text = GateNode(0)
                Case 3
                    Node2Txt.Tag = GateNode(1)
                    Node3Txt.Tag = GateNode(2)
                    Node4Txt.Tag = GateNode(3)
                    Node1Txt.Text = GateNode(0)
                Case 4
                    Node2Txt.Tag = GateNode(1)
                    Node3Txt.Tag = GateNode(2)
                    Node4Txt.Tag = GateNode(3)
                    Node5Txt.Tag = GateNode(4)
                    Node1Txt.Text = GateNode(0)
            End Select
        End If
        If GateTypeConnect = "NODES" Then
            NodesOpt.Checked = True : DirectOpt.Checked = False : DigiesOpt.Checked = False : FlexOpt.Checked = False
            Node4Txt.Visible = True : Node5Txt.Visible = True
            loc.X = 12 : loc.Y = 186 : NodesGrpBox.Location = loc : NodesGrpBox.Text = "GateWay Connect Through Nodes" : NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Nodes" & vbNewLine & "Enter them in the order that they will be passed through." & vbNewLine & _
                "Note you do not have to use all five Node Fields." & vbNewLine & "Enter Node Disconnect Commands and Node Prompts for each Node you have entered." : NDisCmdGrpBox.Visible = True : NodePromptGrpBox.Visible = True
            BbsCallSignTxt.Text = MyGateWay
            ' The command and prompt arrays are read with the same index as GateNode, which relies
            ' on OK having sized all three to the same bound.
            Select Case UBound(GateNode)
                Case 0
                    ' Even with a single node, the first command and prompt go in through their
                    ' Tags. The Node1Txt handler and then the disconnect handler copy them into
                    ' the boxes.
                    NodeDisCmd1Txt.Tag = GateNodeDisCmd(0)
                    NodeProm1Txt.Tag = GateNodePrompt(0)
                    Node1Txt.Text = GateNode(0)
                Case 1
                    Node2Txt.Tag = GateNode(1)
                    NodeDisCmd1Txt.Tag = GateNodeDisCmd(0)
                    NodeDisCmd2Txt.Tag = GateNodeDisCmd(1)
                    NodeProm1Txt.Tag = GateNodePrompt(0)
                    NodeProm2Txt.Tag = GateNodePrompt(1)
                    Node1Txt.Text = GateNode(0)
                Case 2
                    Node2Txt.Tag = GateNode(1)
                    Node3Txt.Tag = GateNode(2)
                    NodeDisCmd1Txt.Tag = GateNodeDisCmd(0)
                    NodeDisCmd2Txt.Tag = GateNodeDisCmd(1)
                    NodeDisCmd3Txt.Tag = GateNodeDisCmd(2)
                    NodeProm1Txt.Tag = GateNodePrompt(0)
                    NodeProm2Txt.Tag = GateNodePrompt(1)
                    NodeProm3Txt.Tag = GateNodePrompt(2)
                    Node1Txt.Text = GateNode(0)
                Case 3
                    Node2Txt.Tag = GateNode(1)
                    Node3Txt.Tag = GateNode(2)
                    Node4Txt.Tag = GateNode(3)
                    NodeDisCmd1Txt.Tag = GateNodeDisCmd(0)
                    NodeDisCmd2Txt.Tag = GateNodeDisCmd(1)
                    NodeDisCmd3Txt.Tag = GateNodeDisCmd(2)
                    NodeDisCmd4Txt.Tag = GateNodeDisCmd(3)

                    NodeProm1Txt.Tag = GateNodePrompt(0)
                    NodeProm2Txt.Tag = GateNodePrompt(1)
                    NodeProm3Txt.Tag = GateNodePrompt(2)
                    NodeProm4Txt.Tag = GateNodePrompt(3)
                    Node1Txt.Text = GateNode(0)
                Case 4
                    Node2Txt.Tag = GateNode(1)
                    Node3Txt.Tag = GateNode(2)
                    Node4Txt.Tag = GateNode(3)
                    Node5Txt.Tag = GateNode(4)
                    NodeDisCmd1Txt.Tag = GateNodeDisCmd(0)
                    NodeDisCmd2Txt.Tag = GateNodeDisCmd(1)
                    NodeDisCmd3Txt.Tag = GateNodeDisCmd(2)
                    NodeDisCmd4Txt.Tag = GateNodeDisCmd(3)
                    NodeDisCmd5Txt.Tag = GateNodeDisCmd(4)

                    NodeProm1Txt.Tag = GateNodePrompt(0)
                    NodeProm2Txt.Tag = GateNodePrompt(1)
                    NodeProm3Txt.Tag = GateNodePrompt(2)
                    NodeProm4Txt.Tag = GateNodePrompt(3)
                    NodeProm5Txt.Tag = GateNodePrompt(4)
                    Node1Txt.Text = GateNode(0)
            End Select
        End If
    End Sub

End Class
