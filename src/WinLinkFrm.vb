''' <summary>
''' Lets the user choose how the program reaches its WinLink station: directly, through up to three
''' digipeaters, through up to five Flexnet nodes, or through up to five nodes that each need a
''' disconnect command and a prompt. Load copies the saved Boaters state into the controls, and the
''' option clicks switch the layout and the connect type. OK checks the fields, refills the
''' Boaters.WinNode, WinNodeDisCmd and WinNodePrompt arrays and MyWinLink, and writes the built
''' connect, disconnect and prompt strings into SetupFrm's text boxes. A chain of TextChanged
''' handlers enables each field only when the one before it is filled, and parks a cleared field's
''' text in its Tag, so Load must preset Tags before it sets the first node field. Cancel only puts
''' back the connect type saved at Load.
''' </summary>
Public Class WinLinkFrm
    ''' <summary>
    ''' Connect type as it stood when Load ran; Cancel writes it back to Boaters.WinTypeConnect.
    ''' </summary>
    Private WinTypeConnectHold As String

    ''' <summary>
    ''' Checks the fields for the chosen connect type, then rebuilds the shared node arrays and
    ''' SetupFrm's connect, disconnect and prompt boxes, and closes the form. Every check runs
    ''' before any shared value or SetupFrm box is written, so a failed check leaves the old setup
    ''' in place and the form open for correction.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles OK_Button.Click

        ' SsNodes becomes the upper bound of the node arrays, the index of the last filled node
        ' field (0 to 4); j1 walks those arrays when the strings are built.
        Dim SsNodes As Short, j1 As Short
        ' VB compares a String to Nothing as if it were the empty string, so a blank box passes
        ' this test. A blank call sign wipes every saved node, disconnect command and prompt and
        ' forces DIRECT whatever option is checked, so the Select below writes an empty connect
        ' command.
        If BbsCallSignTxt.Text = Nothing Then 'refresh setup screen if no BBS call sign entered
            MyWinLink = Nothing
            ' Clearing Node1Txt fires its TextChanged handler, which under DIGIPEATER, FLEX or
            ' NODES clears and disables the fields chained after it.
            Node1Txt.Text = Nothing
            ' One empty slot at bound 0 keeps each array allocated, so UBound and element 0 can
            ' still be read afterwards.
            ReDim Boaters.WinNode(0) : Boaters.WinNode(0) = Nothing
            ReDim Boaters.WinNodeDisCmd(0) : Boaters.WinNodeDisCmd(0) = Nothing
            ReDim Boaters.WinNodePrompt(0) : Boaters.WinNodePrompt(0) = Nothing
            WinTypeConnect = "DIRECT"
        End If
        
        Select Case WinTypeConnect
            Case "DIRECT" 'means direct connect and no nodes so remove values 
                SetupFrm.WinNodeDisTxt.Text = Nothing
                SetupFrm.WinNodePromptTxt.Text = Nothing
                ' Direct connect: the command is just the upper-cased call sign, so "abc" gives
                ' "ABC". The disconnect and prompt boxes are emptied because only the NODES case
                ' fills them.
                MyWinLink = BbsCallSignTxt.Text.ToUpper
                SetupFrm.WinConCmdTxt.Text = MyWinLink
            Case "DIGIPEATER" 'via one of more digis
                ' Node1 is required; the later digipeater fields are optional.
                If Node1Txt.Text = Nothing Then
                    MsgBox("Digipeater call sign is missing", MsgBoxStyle.Information)
                    Exit Sub
                End If
                SsNodes = 0
                ' The fields enable in order, so the last filled one sets the bound: with Node1
                ' and Node2 filled and Node3 blank, SsNodes is 1 and WinNode gets two slots.
                If Node2Txt.Text <> Nothing Then SsNodes = 1
                If Node3Txt.Text <> Nothing Then SsNodes = 2
                ' ReDim without Preserve drops the old node list, so nothing from an earlier,
                ' longer path survives.
                ReDim Boaters.WinNode(SsNodes)
                'add values to array 
                Boaters.WinNode(0) = Node1Txt.Text.ToUpper
                If Node2Txt.Text <> Nothing Then Boaters.WinNode(1) = Node2Txt.Text.ToUpper
                If Node3Txt.Text <> Nothing Then Boaters.WinNode(2) = Node3Txt.Text.ToUpper
                'remove node text boxes only node prompt  text boxes active
                SetupFrm.WinNodeDisTxt.Text = Nothing
                SetupFrm.WinNodePromptTxt.Text = Nothing
                'put together x/y/k
                MyWinLink = BbsCallSignTxt.Text.ToUpper
                ' The text is built as call sign, " VIA ", then each digipeater followed by a
                ' comma. With call sign AAA and digipeaters BBB and CCC it reads "AAA VIA
                ' BBB,CCC," before the trim below.
                SetupFrm.WinConCmdTxt.Text = MyWinLink & " VIA "
                For j1 = 0 To UBound(WinNode)
                    ' The walk stops at the first empty slot, so only the unbroken run of filled
                    ' nodes from slot 0 goes into the command.
                    If Boaters.WinNode(j1) = Nothing Then Exit For Else SetupFrm.WinConCmdTxt.Text = SetupFrm.WinConCmdTxt.Text & Boaters.WinNode(j1) & ","
                Next j1
                ' Drops the last character, the trailing comma, giving "AAA VIA BBB,CCC". Node1 is
                ' required, so there is always at least one comma to remove.
                SetupFrm.WinConCmdTxt.Text = Mid(SetupFrm.WinConCmdTxt.Text, 1, Len(SetupFrm.WinConCmdTxt.Text) - 1)
            ' Flexnet paths use the same comma-separated VIA form as digipeaters, but allow five
            ' node fields instead of three.
            Case "FLEX"
                If Node1Txt.Text = Nothing Then
                    MsgBox("Flexnet call sign is missing", MsgBoxStyle.Information)
                    Exit Sub
                End If
                SsNodes = 0 'there must always be a Flexnet callsign
                If Node2Txt.Text <> Nothing Then SsNodes = 1
                If Node3Txt.Text <> Nothing Then SsNodes = 2
                ' As for digipeaters, the highest filled field wins: Node1 to Node4 filled gives
                ' SsNodes 3 and four slots.
                If Node4Txt.Text <> Nothing Then SsNodes = 3
                If Node5Txt.Text <> Nothing Then SsNodes = 4
                ReDim Boaters.WinNode(SsNodes)
                'add values to array 
                Boaters.WinNode(0) = Node1Txt.Text.ToUpper
                If Node2Txt.Text <> Nothing Then Boaters.WinNode(1) = Node2Txt.Text.ToUpper
                If Node3Txt.Text <> Nothing Then Boaters.WinNode(2) = Node3Txt.Text.ToUpper
                If Node4Txt.Text <> Nothing Then Boaters.WinNode(3) = Node4Txt.Text.ToUpper
                If Node5Txt.Text <> Nothing Then Boaters.WinNode(4) = Node5Txt.Text.ToUpper
                'remove node text boxes only node prompt  text boxes active
                SetupFrm.WinNodeDisTxt.Text = Nothing
                SetupFrm.WinNodePromptTxt.Text = Nothing
                'put together x/y/k
                MyWinLink = BbsCallSignTxt.Text.ToUpper
                SetupFrm.WinConCmdTxt.Text = MyWinLink & " VIA "
                For j1 = 0 To UBound(WinNode)
                    If Boaters.WinNode(j1) = Nothing Then Exit For Else SetupFrm.WinConCmdTxt.Text = SetupFrm.WinConCmdTxt.Text & Boaters.WinNode(j1) & ","
                Next j1
                ' Removes the trailing comma left by the loop, as in the digipeater case.
                SetupFrm.WinConCmdTxt.Text = Mid(SetupFrm.WinConCmdTxt.Text, 1, Len(SetupFrm.WinConCmdTxt.Text) - 1)
            ' Node connects are written the other way round: each node in order, separated by
            ' slashes, with the WinLink call sign last. Slash-separated lists of the disconnect
            ' commands and prompts are also built for SetupFrm.
            Case "NODES"
                If Node1Txt.Text = Nothing Then
                    MsgBox("Node call sign is missing", MsgBoxStyle.Information)
                    Exit Sub
                End If
                SsNodes = 0 'there must always be a node callsign
                If Node2Txt.Text <> Nothing Then SsNodes = 1
                If Node3Txt.Text <> Nothing Then SsNodes = 2
                If Node4Txt.Text <> Nothing Then SsNodes = 3
                If Node5Txt.Text <> Nothing Then SsNodes = 4
                ' Only the first disconnect command and the first prompt are required. Later ones
                ' are taken as far as they are filled, in a slot for each node, as Load and the
                ' disconnect through the nodes read them by node number.
                If NodeDisCmd1Txt.Text = Nothing Then
                    MsgBox("Node Disconnect Command is missing", MsgBoxStyle.Information)
                    Exit Sub
                End If
                If NodeProm1Txt.Text = Nothing Then
                    MsgBox("Node Prompt is missing.", MsgBoxStyle.Information)
                    Exit Sub
                End If
                ' The three arrays are sized alike, to the last filled node field.
                ReDim Boaters.WinNode(SsNodes)
                'add values to array 
                Boaters.WinNode(0) = Node1Txt.Text.ToUpper
                If Node2Txt.Text <> Nothing Then Boaters.WinNode(1) = Node2Txt.Text.ToUpper
                If Node3Txt.Text <> Nothing Then Boaters.WinNode(2) = Node3Txt.Text.ToUpper
                If Node4Txt.Text <> Nothing Then Boaters.WinNode(3) = Node4Txt.Text.ToUpper
                If Node5Txt.Text <> Nothing Then Boaters.WinNode(4) = Node5Txt.Text.ToUpper
                ' The disconnect and prompt arrays get the node bound even when a later box is
                ' blank; such a slot stays empty and ends the string walks below.
                ReDim Boaters.WinNodeDisCmd(SsNodes)
                Boaters.WinNodeDisCmd(0) = NodeDisCmd1Txt.Text.ToUpper
                If NodeDisCmd2Txt.Text <> Nothing Then Boaters.WinNodeDisCmd(1) = NodeDisCmd2Txt.Text.ToUpper
                If NodeDisCmd3Txt.Text <> Nothing Then Boaters.WinNodeDisCmd(2) = NodeDisCmd3Txt.Text.ToUpper
                If NodeDisCmd4Txt.Text <> Nothing Then Boaters.WinNodeDisCmd(3) = NodeDisCmd4Txt.Text.ToUpper
                If NodeDisCmd5Txt.Text <> Nothing Then Boaters.WinNodeDisCmd(4) = NodeDisCmd5Txt.Text.ToUpper
                ReDim Boaters.WinNodePrompt(SsNodes)
                Boaters.WinNodePrompt(0) = NodeProm1Txt.Text.ToUpper
                If NodeProm2Txt.Text <> Nothing Then Boaters.WinNodePrompt(1) = NodeProm2Txt.Text.ToUpper
                If NodeProm3Txt.Text <> Nothing Then Boaters.WinNodePrompt(2) = NodeProm3Txt.Text.ToUpper
                If NodeProm4Txt.Text <> Nothing Then Boaters.WinNodePrompt(3) = NodeProm4Txt.Text.ToUpper
                If NodeProm5Txt.Text <> Nothing Then Boaters.WinNodePrompt(4) = NodeProm5Txt.Text.ToUpper
                'remove node text boxes only node prompt  text boxes active
                SetupFrm.WinNodeDisTxt.Text = Nothing
                SetupFrm.WinNodePromptTxt.Text = Nothing
                'put together x/y/k User Box
                MyWinLink = BbsCallSignTxt.Text.ToUpper
                'put together the /x/y/k contact box
                SetupFrm.WinConCmdTxt.Text = Nothing
                ' Each node gets a trailing slash and the call sign follows the last one. Nodes
                ' BBB and CCC with call sign AAA give "BBB/CCC/AAA", so no trim is needed here.
                For j1 = 0 To UBound(WinNode)
                    If Boaters.WinNode(j1) = Nothing Then Exit For Else SetupFrm.WinConCmdTxt.Text = SetupFrm.WinConCmdTxt.Text & Boaters.WinNode(j1) & "/"
                Next j1
                SetupFrm.WinConCmdTxt.Text = SetupFrm.WinConCmdTxt.Text & MyWinLink
                'put together the x/y/k disconnect box
                For j1 = 0 To UBound(WinNodeDisCmd)
                    ' Builds "D1/D2/" style text from the disconnect commands, stopping at the
                    ' first blank slot.
                    If Boaters.WinNodeDisCmd(j1) = Nothing Then Exit For Else SetupFrm.WinNodeDisTxt.Text = SetupFrm.WinNodeDisTxt.Text & Boaters.WinNodeDisCmd(j1) & "/"
                Next j1
                ' Strips the final slash. The first disconnect command was required above, so the
                ' text is never empty here.
                SetupFrm.WinNodeDisTxt.Text = Mid(SetupFrm.WinNodeDisTxt.Text, 1, Len(SetupFrm.WinNodeDisTxt.Text) - 1)
                'put together the x/y/k node prompt box
                For j1 = 0 To UBound(WinNodePrompt)
                    If Boaters.WinNodePrompt(j1) = Nothing Then Exit For Else SetupFrm.WinNodePromptTxt.Text = SetupFrm.WinNodePromptTxt.Text & Boaters.WinNodePrompt(j1) & "/"
                Next j1
                ' The same trim for the prompt list, whose first entry was also required.
                SetupFrm.WinNodePromptTxt.Text = Mid(SetupFrm.WinNodePromptTxt.Text, 1, Len(SetupFrm.WinNodePromptTxt.Text) - 1)
        End Select

        ' Reached only when no check failed. Disposing closes the dialog; the values it wrote stay
        ' in Boaters, MyWinLink and SetupFrm.
        Me.Dispose()
         
    End Sub

    ''' <summary>
    ''' Closes without touching the node arrays, MyWinLink or SetupFrm, which only OK writes. The
    ''' connect type, which the option clicks change, is set back to the value Load saw.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Boaters.WinTypeConnect = WinTypeConnectHold
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' One handler for all four connect options. It works as a radio group by unchecking the other
    ''' three options. It then shows or hides the node, disconnect and prompt group boxes, rewrites
    ''' the instructions, and sets the connect type that OK and the TextChanged chain read.
    ''' </summary>
    Private Sub BbsOpt(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DigiesOpt.Click,
        NodesOpt.Click, FlexOpt.Click, DirectOpt.Click
        If sender.Equals(DirectOpt) Then
            DigiesOpt.Checked = False
            FlexOpt.Checked = False
            NodesOpt.Checked = False
            NodesGrpBox.Visible = False : InsLbl.Text = "Direct connect just enter WinLink Call Sign." : NDisCmdGrpBox.Visible = False : NodePromptGrpBox.Visible = False
            ' Clearing Node1Txt runs its TextChanged chain before WinTypeConnect changes on the
            ' next line. The fields cleared and parked in their Tags are therefore those of the
            ' chain for the type in force before the click.
            Node1Txt.Text = Nothing
            WinTypeConnect = "DIRECT"
        End If
        If sender.Equals(DigiesOpt) Then
            DirectOpt.Checked = False
            FlexOpt.Checked = False
            NodesOpt.Checked = False
            ' Digipeater paths take at most three calls, so Node4Txt and Node5Txt are hidden; OK
            ' also reads only Node1 to Node3 in this mode.
            Node4Txt.Visible = False : Node5Txt.Visible = False : Dim Pt As Point : Pt.X = 136 : Pt.Y = 186 : NodesGrpBox.Location = Pt
            NodesGrpBox.Text = "WinLink Connect Through Digipeaters"
            NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Digipeaters." & vbCrLf & "Enter them in the order that they will be passed through." & vbCrLf & _
                "Note you do not have to use all three Digi Fields."
            NDisCmdGrpBox.Visible = False : NodePromptGrpBox.Visible = False
            Node1Txt.Text = Nothing
            WinTypeConnect = "DIGIPEATER"
        End If
        If sender.Equals(FlexOpt) Then
            DirectOpt.Checked = False
            DigiesOpt.Checked = False
            NodesOpt.Checked = False
            ' Flexnet brings back the two extra node fields that the digipeater option hides.
            Node4Txt.Visible = True : Node5Txt.Visible = True : Dim Pt As Point : Pt.X = 136 : Pt.Y = 186 : NodesGrpBox.Location = Pt
            NodesGrpBox.Text = "WinLink Connect Through Flexnet Nodes"
            NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Flexnet Nodes" & vbCrLf & "Enter them in the order that they will be passed through." & vbCrLf & _
               "Note you do not have to use all five FlexNet Node Fields."
            NDisCmdGrpBox.Visible = False : NodePromptGrpBox.Visible = False
            Node1Txt.Text = Nothing
            WinTypeConnect = "FLEX"
        End If
        If sender.Equals(NodesOpt) Then
            DirectOpt.Checked = False
            DigiesOpt.Checked = False
            FlexOpt.Checked = False
            Node4Txt.Visible = True : Node5Txt.Visible = True : Dim Pt As Point : Pt.X = 12 : Pt.Y = 186 : NodesGrpBox.Location = Pt
            NodesGrpBox.Text = "WinLink Connect Through Nodes"
            NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Nodes" & vbCrLf & "Enter them in the order that they will be passed through." & vbCrLf & _
               "Note you do not have to use all five Node Fields." & vbCrLf & _
                "Enter Node Disconnect Commands and Node Prompts for each Node you have entered."
            NDisCmdGrpBox.Visible = True : NodePromptGrpBox.Visible = True
            Node1Txt.Text = Nothing
            WinTypeConnect = "NODES"
        End If
    End Sub

    ''' <summary>
    ''' First link of the enable chain. In DIGIPEATER and FLEX the next field is Node2Txt. In NODES
    ''' it is the first disconnect command, then that node's prompt, then the next node. Filling a
    ''' field enables its successor and loads the successor's text from its Tag. Clearing a field
    ''' disables its successor and moves the successor's text into its Tag, which fires that field's
    ''' own handler and so clears the rest of the chain. Retyping a value brings the whole parked
    ''' chain back.
    ''' </summary>
    Private Sub Node1Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Node1Txt.TextChanged
        Select Case WinTypeConnect
            Case "DIGIPEATER", "FLEX"
                If Node1Txt.Text <> Nothing Then
                    ' Tag holds either text parked when this field was last cleared or a value
                    ' preset by Load. Assigning it to Text fires Node2Txt's handler, which carries
                    ' the restore onward.
                    Node2Txt.Enabled = True : Node2Txt.Text = Node2Txt.Tag
                Else
                    ' The text goes to Tag before it is cleared, so it can come back later.
                    Node2Txt.Enabled = False : Node2Txt.Tag = Node2Txt.Text : Node2Txt.Text = Nothing
                End If
            Case "NODES"
                If Node1Txt.Text <> Nothing Then
                    NodeDisCmd1Txt.Enabled = True : NodeDisCmd1Txt.Text = NodeDisCmd1Txt.Tag
                Else
                    NodeDisCmd1Txt.Enabled = False : NodeDisCmd1Txt.Tag = NodeDisCmd1Txt.Text : NodeDisCmd1Txt.Text = Nothing
                End If
        End Select
    End Sub

    ''' <summary>
    ''' In the node chain, a node's prompt opens only once its disconnect command is filled. This
    ''' handler does not look at the connect type.
    ''' </summary>
    Private Sub NodeDisCmd1Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NodeDisCmd1Txt.TextChanged
        If NodeDisCmd1Txt.Text <> Nothing Then
            NodeProm1Txt.Enabled = True : NodeProm1Txt.Text = NodeProm1Txt.Tag
        Else
            NodeProm1Txt.Enabled = False : NodeProm1Txt.Tag = NodeProm1Txt.Text : NodeProm1Txt.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' A filled first prompt completes the first node's entry and opens Node2Txt. In NODES mode the
    ''' second node therefore needs the first node, its disconnect command and its prompt.
    ''' </summary>
    Private Sub NodeProm1Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NodeProm1Txt.TextChanged
        If NodeProm1Txt.Text <> Nothing Then
            Node2Txt.Enabled = True : Node2Txt.Text = Node2Txt.Tag
        Else
            Node2Txt.Enabled = False : Node2Txt.Tag = Node2Txt.Text : Node2Txt.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The same pattern one step on: the successor is Node3Txt in DIGIPEATER and FLEX, and the
    ''' second disconnect command in NODES.
    ''' </summary>
    Private Sub Node2Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Node2Txt.TextChanged
        Select Case WinTypeConnect
            Case "DIGIPEATER", "FLEX"
                If Node2Txt.Text <> Nothing Then
                    Node3Txt.Enabled = True : Node3Txt.Text = Node3Txt.Tag
                Else
                    Node3Txt.Enabled = False : Node3Txt.Tag = Node3Txt.Text : Node3Txt.Text = Nothing
                End If
            Case "NODES"
                If Node2Txt.Text <> Nothing Then
                    NodeDisCmd2Txt.Enabled = True : NodeDisCmd2Txt.Text = NodeDisCmd2Txt.Tag
                Else
                    NodeDisCmd2Txt.Enabled = False : NodeDisCmd2Txt.Tag = NodeDisCmd2Txt.Text : NodeDisCmd2Txt.Text = Nothing
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The second node's disconnect command gates its prompt.
    ''' </summary>
    Private Sub NodeDisCmd2Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NodeDisCmd2Txt.TextChanged
        If NodeDisCmd2Txt.Text <> Nothing Then
            NodeProm2Txt.Enabled = True : NodeProm2Txt.Text = NodeProm2Txt.Tag
        Else
            NodeProm2Txt.Enabled = False : NodeProm2Txt.Tag = NodeProm2Txt.Text : NodeProm2Txt.Text = Nothing
        End If

    End Sub

    ''' <summary>
    ''' The second prompt gates Node3Txt.
    ''' </summary>
    Private Sub NodeProm2Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NodeProm2Txt.TextChanged
        If NodeProm2Txt.Text <> Nothing Then
            Node3Txt.Enabled = True : Node3Txt.Text = Node3Txt.Tag
        Else
            Node3Txt.Enabled = False : Node3Txt.Tag = Node3Txt.Text : Node3Txt.Text = Nothing
        End If

    End Sub

    ''' <summary>
    ''' In DIGIPEATER mode this still enables Node4Txt and fills it from its Tag, although that box
    ''' is hidden and OK ignores it in that mode.
    ''' </summary>
    Private Sub Node3Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Node3Txt.TextChanged
        Select Case WinTypeConnect
            Case "DIGIPEATER", "FLEX"
                If Node3Txt.Text <> Nothing Then
                    Node4Txt.Enabled = True : Node4Txt.Text = Node4Txt.Tag
                Else
                    Node4Txt.Enabled = False : Node4Txt.Tag = Node4Txt.Text : Node4Txt.Text = Nothing
                End If
            Case "NODES"
                If Node3Txt.Text <> Nothing Then
                    NodeDisCmd3Txt.Enabled = True : NodeDisCmd3Txt.Text = NodeDisCmd3Txt.Tag
                Else
                    NodeDisCmd3Txt.Enabled = False : NodeDisCmd3Txt.Tag = NodeDisCmd3Txt.Text : NodeDisCmd3Txt.Text = Nothing
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The third disconnect command gates the third prompt.
    ''' </summary>
    Private Sub NodeDisCmd3Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NodeDisCmd3Txt.TextChanged
        If NodeDisCmd3Txt.Text <> Nothing Then
            NodeProm3Txt.Enabled = True : NodeProm3Txt.Text = NodeProm3Txt.Tag
        Else
            NodeProm3Txt.Enabled = False : NodeProm3Txt.Tag = NodeProm3Txt.Text : NodeProm3Txt.Text = Nothing
        End If

    End Sub

    ''' <summary>
    ''' The third prompt gates Node4Txt.
    ''' </summary>
    Private Sub NodeProm3Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NodeProm3Txt.TextChanged
        If NodeProm3Txt.Text <> Nothing Then
            Node4Txt.Enabled = True : Node4Txt.Text = Node4Txt.Tag
        Else
            Node4Txt.Enabled = False : Node4Txt.Tag = Node4Txt.Text : Node4Txt.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' In DIGIPEATER and FLEX the successor is Node5Txt; in NODES it is the fourth disconnect
    ''' command.
    ''' </summary>
    Private Sub Node4Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Node4Txt.TextChanged
        Select Case WinTypeConnect
            Case "DIGIPEATER", "FLEX"
                If Node4Txt.Text <> Nothing Then
                    Node5Txt.Enabled = True : Node5Txt.Text = Node5Txt.Tag
                Else
                    Node5Txt.Enabled = False : Node5Txt.Tag = Node5Txt.Text : Node5Txt.Text = Nothing
                End If
            Case "NODES"
                If Node4Txt.Text <> Nothing Then
                    NodeDisCmd4Txt.Enabled = True : NodeDisCmd4Txt.Text = NodeDisCmd4Txt.Tag
                Else
                    NodeDisCmd4Txt.Enabled = False : NodeDisCmd4Txt.Tag = NodeDisCmd4Txt.Text : NodeDisCmd4Txt.Text = Nothing
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The fourth disconnect command gates the fourth prompt.
    ''' </summary>
    Private Sub NodeDisCmd4Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NodeDisCmd4Txt.TextChanged
        If NodeDisCmd4Txt.Text <> Nothing Then
            NodeProm4Txt.Enabled = True : NodeProm4Txt.Text = NodeProm4Txt.Tag
        Else
            NodeProm4Txt.Enabled = False : NodeProm4Txt.Tag = NodeProm4Txt.Text : NodeProm4Txt.Text = Nothing
        End If

    End Sub

    ''' <summary>
    ''' The fourth prompt gates Node5Txt, the last node field.
    ''' </summary>
    Private Sub NodeProm4Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NodeProm4Txt.TextChanged
        If NodeProm4Txt.Text <> Nothing Then
            Node5Txt.Enabled = True : Node5Txt.Text = Node5Txt.Tag
        Else
            Node5Txt.Enabled = False : Node5Txt.Tag = Node5Txt.Text : Node5Txt.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Node5Txt ends the node list for DIGIPEATER and FLEX, so only NODES has a successor here: the
    ''' fifth disconnect command.
    ''' </summary>
    Private Sub Node5Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Node5Txt.TextChanged
        If WinTypeConnect = "NODES" Then
            If Node5Txt.Text <> Nothing Then
                NodeDisCmd5Txt.Enabled = True : NodeDisCmd5Txt.Text = NodeDisCmd5Txt.Tag
            Else
                NodeDisCmd5Txt.Enabled = False : NodeDisCmd5Txt.Tag = NodeDisCmd5Txt.Text : NodeDisCmd5Txt.Text = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Last link: the fifth disconnect command gates the fifth prompt, which has no handler of its
    ''' own here.
    ''' </summary>
    Private Sub NodeDisCmd5Txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NodeDisCmd5Txt.TextChanged
        If NodeDisCmd5Txt.Text <> Nothing Then
            NodeProm5Txt.Enabled = True : NodeProm5Txt.Text = NodeProm5Txt.Tag
        Else
            NodeProm5Txt.Enabled = False : NodeProm5Txt.Tag = NodeProm5Txt.Text : NodeProm5Txt.Text = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Sets up the controls from the saved configuration. For each type it shows the matching
    ''' layout, fills the call sign from MyWinLink, and presets the Tags of the later fields before
    ''' setting Node1Txt last. That final assignment fires the TextChanged chain, which enables each
    ''' field and copies its Tag into it in order. Setting Node1Txt first would run the chain before
    ''' the Tags held the saved values.
    ''' </summary>
    Private Sub WinLinkFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'this form is loaded from the setup form if user wants to change the winlink connection configuration
        WinTypeConnectHold = Boaters.WinTypeConnect
        ' A type that was never set is treated as DIRECT and stored as such. The checks are
        ' separate Ifs, so the later ones see the value written here.
        If Boaters.WinTypeConnect = Nothing Or Boaters.WinTypeConnect = "DIRECT" Then
            DirectOpt.Checked = True : DigiesOpt.Checked = False : FlexOpt.Checked = False : NodesOpt.Checked = False
            NodesGrpBox.Visible = False : InsLbl.Text = "Direct connect just enter WinLink Call Sign." : NDisCmdGrpBox.Visible = False : NodePromptGrpBox.Visible = False
            Boaters.WinTypeConnect = "DIRECT"
            BbsCallSignTxt.Text = MyWinLink
        End If
        If Boaters.WinTypeConnect = "DIGIPEATER" Then
            DigiesOpt.Checked = True : DirectOpt.Checked = False : FlexOpt.Checked = False : NodesOpt.Checked = False
            Node4Txt.Visible = False : Node5Txt.Visible = False : Dim Pt As Point : Pt.X = 136 : Pt.Y = 186 : NodesGrpBox.Location = Pt
            NodesGrpBox.Text = "WinLink Connect Through Digipeaters"
            NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Digipeaters." & vbCrLf & "Enter them in the order that they will be passed through." & vbCrLf & _
                "Note you do not have to use all three Digi Fields."
            NDisCmdGrpBox.Visible = False : NodePromptGrpBox.Visible = False
            BbsCallSignTxt.Text = MyWinLink
            ' The array's upper bound says how many node fields to preset; for example, bound 2
            ' presets Node2 and Node3. A bound with no Case here fills no node field.
            Select Case UBound(Boaters.WinNode)
                Case 0
                    Node1Txt.Text = Boaters.WinNode(0)
                Case 1
                    Node2Txt.Tag = Boaters.WinNode(1) : Node1Txt.Text = Boaters.WinNode(0)
                Case 2
                    ' Example: saved nodes BBB, CCC and DDD put CCC and DDD in Tags. Setting
                    ' Node1Txt to BBB then fills Node2Txt with CCC, which in turn fills Node3Txt
                    ' with DDD.
                    Node2Txt.Tag = Boaters.WinNode(1) : Node3Txt.Tag = Boaters.WinNode(2) : Node1Txt.Text = Boaters.WinNode(0)
            End Select
        End If
        If Boaters.WinTypeConnect = "FLEX" Then
            FlexOpt.Checked = True : DirectOpt.Checked = False : DigiesOpt.Checked = False : NodesOpt.Checked = False
            Node4Txt.Visible = True : Node5Txt.Visible = True : Dim Pt As Point : Pt.X = 136 : Pt.Y = 186 : NodesGrpBox.Location = Pt
            NodesGrpBox.Text = "WinLink Connect Through Flexnet Nodes"
            NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Flexnet Nodes" & vbCrLf & "Enter them in the order that they will be passed through." & vbCrLf & _
               "Note you do not have to use all five FlexNet Node Fields."
            NDisCmdGrpBox.Visible = False : NodePromptGrpBox.Visible = False
            BbsCallSignTxt.Text = MyWinLink
            ' Flexnet presets up to five node fields the same way, with Node1Txt still set last.
            Select Case UBound(Boaters.WinNode)
                Case 0
                    Node1Txt.Text = Boaters.WinNode(0)
                Case 1
                    Node2Txt.Tag = Boaters.WinNode(1) : Node1Txt.Text = Boaters.WinNode(0)
                Case 2
                    Node2Txt.Tag = Boaters.WinNode(1) : Node3Txt.Tag = Boaters.WinNode(2) : Node1Txt.Text = Boaters.WinNode(0)
                Case 3
                    Node2Txt.Tag = Boaters.WinNode(1) : Node3Txt.Tag = Boaters.WinNode(2) : Node4Txt.Tag = Boaters.WinNode(3) : Node1Txt.Text = Boaters.WinNode(0)
                Case 4
                    Node2Txt.Tag = Boaters.WinNode(1) : Node3Txt.Tag = Boaters.WinNode(2) : Node4Txt.Tag = Boaters.WinNode(3) : Node5Txt.Tag = Boaters.WinNode(4) : Node1Txt.Text = Boaters.WinNode(0)
            End Select
        End If
        If Boaters.WinTypeConnect = "NODES" Then
            NodesOpt.Checked = True : DirectOpt.Checked = False : DigiesOpt.Checked = False : FlexOpt.Checked = False
            Node4Txt.Visible = True : Node5Txt.Visible = True : Dim Pt As Point : Pt.X = 12 : Pt.Y = 186 : NodesGrpBox.Location = Pt
            NodesGrpBox.Text = "WinLink Connect Through Nodes"
            NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Nodes" & vbCrLf & "Enter them in the order that they will be passed through." & vbCrLf & _
               "Note you do not have to use all five Node Fields." & vbCrLf & _
                "Enter Node Disconnect Commands and Node Prompts for each Node you have entered."
            NDisCmdGrpBox.Visible = True : NodePromptGrpBox.Visible = True
            BbsCallSignTxt.Text = MyWinLink
            ' In NODES mode the disconnect and prompt Tags for each node are preset too, because
            ' the chain passes through them: node, disconnect command, prompt, then the next node.
            ' OK saves the three arrays with one shared bound, so the same Case index serves all
            ' three.
            Select Case UBound(Boaters.WinNode)
                Case 0
                    ' With a single node, only the first disconnect command and the first prompt
                    ' are preset.
                    NodeDisCmd1Txt.Tag = Boaters.WinNodeDisCmd(0) : NodeProm1Txt.Tag = Boaters.WinNodePrompt(0) : Node1Txt.Text = Boaters.WinNode(0)
                Case 1
                    Node2Txt.Tag = Boaters.WinNode(1) : NodeDisCmd1Txt.Tag = Boaters.WinNodeDisCmd(0) : NodeDisCmd2Txt.Tag = Boaters.WinNodeDisCmd(1) : NodeProm1Txt.Tag = Boaters.WinNodePrompt(0) : NodeProm2Txt.Tag = Boaters.WinNodePrompt(1) : Node1Txt.Text = Boaters.WinNode(0)
                Case 2
                    Node2Txt.Tag = Boaters.WinNode(1) : Node3Txt.Tag = Boaters.WinNode(2) : NodeDisCmd1Txt.Tag = Boaters.WinNodeDisCmd(0) : NodeDisCmd2Txt.Tag = Boaters.WinNodeDisCmd(1) : NodeDisCmd3Txt.Tag = Boaters.WinNodeDisCmd(2) : NodeProm1Txt.Tag = Boaters.WinNodePrompt(0) : NodeProm2Txt.Tag = Boaters.WinNodePrompt(1) : NodeProm3Txt.Tag = Boaters.WinNodePrompt(2) : Node1Txt.Text = Boaters.WinNode(0)
                Case 3
                    Node2Txt.Tag = Boaters.WinNode(1) : Node3Txt.Tag = Boaters.WinNode(2) : Node4Txt.Tag = Boaters.WinNode(3) : NodeDisCmd1Txt.Tag = Boaters.WinNodeDisCmd(0) : NodeDisCmd2Txt.Tag = Boaters.WinNodeDisCmd(1) : NodeDisCmd3Txt.Tag = Boaters.WinNodeDisCmd(2) : NodeDisCmd4Txt.Tag = Boaters.WinNodeDisCmd(3) : NodeProm1Txt.Tag = Boaters.WinNodePrompt(0) : NodeProm2Txt.Tag = Boaters.WinNodePrompt(1) : NodeProm3Txt.Tag = Boaters.WinNodePrompt(2) : NodeProm4Txt.Tag = Boaters.WinNodePrompt(3) : Node1Txt.Text = Boaters.WinNode(0)
                Case 4
                    ' All five nodes: every Tag in the chain is set before Node1Txt starts it.
                    Node2Txt.Tag = Boaters.WinNode(1) : Node3Txt.Tag = Boaters.WinNode(2) : Node4Txt.Tag = Boaters.WinNode(3) : Node5Txt.Tag = Boaters.WinNode(4) : NodeDisCmd1Txt.Tag = Boaters.WinNodeDisCmd(0) : NodeDisCmd2Txt.Tag = Boaters.WinNodeDisCmd(1) : NodeDisCmd3Txt.Tag = Boaters.WinNodeDisCmd(2) : NodeDisCmd4Txt.Tag = Boaters.WinNodeDisCmd(3) : NodeDisCmd5Txt.Tag = Boaters.WinNodeDisCmd(4) : NodeProm1Txt.Tag = Boaters.WinNodePrompt(0) : NodeProm2Txt.Tag = Boaters.WinNodePrompt(1) : NodeProm3Txt.Tag = Boaters.WinNodePrompt(2) : NodeProm4Txt.Tag = Boaters.WinNodePrompt(3) : NodeProm5Txt.Tag = Boaters.WinNodePrompt(4) : Node1Txt.Text = Boaters.WinNode(0)
            End Select
        End If
    End Sub

End Class
