''' <summary>
''' Lets the user choose how the program reaches its BBS (directly, through up to three digipeaters,
''' through up to five Flexnet nodes, or through up to five nodes with a disconnect command and
''' prompt for each) and turns that choice into the command strings shown on SetupFrm. The chosen
''' mode lives in the shared BbsTypeConnect string, which the option handler changes at once and the
''' Cancel button puts back. The call signs, disconnect commands and prompts live in the BbsNode,
''' BbsNodeDisCmd and BbsNodePrompt arrays, and only the OK button rewrites them. The text fields
''' form a chain: each field's TextChanged handler enables the next field when it has text, and when
''' it is emptied it disables that field, saves its text in its Tag and clears it, which cascades
''' further down. Load relies on this by filling the later fields' Tags first and writing the first
''' node call sign last, so the cascade refills the whole chain.
''' </summary>
Public Class BBSFrm
    ''' <summary>
    ''' Copy of BbsTypeConnect taken on Load. Clicking a mode option changes BbsTypeConnect at once,
    ''' so this copy is what lets Cancel undo those clicks.
    ''' </summary>
    Dim BbsTypeConnectHold As String

    ''' <summary>
    ''' Checks the input for the current mode, rebuilds the shared arrays and MyBBS, and writes the
    ''' connect, node disconnect and node prompt strings into SetupFrm. Any failed check shows a
    ''' message and returns before Dispose, so the form stays open and nothing is written.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If BbsCallSignTxt.Text = vbNullString Then
            MsgBox("The BBS Call Sign Field is empty", MsgBoxStyle.Information)
            Exit Sub
        End If

        ' MaxNode becomes the index of the last filled node field, which sets the array sizes.
        ' MaxNode2 is the loop index used to join the array entries into strings.
        Dim MaxNode As Short
        Dim MaxNode2 As Short
        ' If the mode matches none of the four cases, nothing is written and the form just closes.
        Select Case BbsTypeConnect
            ' Direct mode needs no path, so the SetupFrm connect command is the upper-cased BBS
            ' call sign alone, and the node disconnect and prompt strings are blanked.
            Case Is = "DIRECT"
                SetupFrm.NodeDisCmdTxt.Text = vbNullString
                SetupFrm.NodePromptTxt.Text = vbNullString
                MyBBS = BbsCallSignTxt.Text.ToUpper
                SetupFrm.BbsConCmdTxt.Text = MyBBS
                Exit Select
            ' Only the first digipeater is required. Node4Txt and Node5Txt are hidden in this
            ' mode, so at most three entries are read.
            Case Is = "DIGIPEATER"
                If Node1Txt.Text = vbNullString Then
                    MsgBox("Digipeater call sign is missing", MsgBoxStyle.Information)
                    Exit Sub
                End If
                ' Each later test overrides the earlier ones, so MaxNode ends at the highest
                ' filled field. Example: Node2 and Node3 filled gives MaxNode 2 and a three-slot
                ' array. The chained handlers clear a field whenever the one before it is emptied,
                ' so the filled fields are normally contiguous.
                MaxNode = 0
                If Node2Txt.Text <> vbNullString Then MaxNode = 1
                If Node3Txt.Text <> vbNullString Then MaxNode = 2
                ' ReDim without Preserve throws away the earlier path, so the array holds only
                ' what is on screen now.
                ReDim BbsNode(MaxNode)
                BbsNode(0) = Node1Txt.Text.ToUpper
                If Node2Txt.Text <> vbNullString Then BbsNode(1) = Node2Txt.Text.ToUpper
                If Node3Txt.Text <> vbNullString Then BbsNode(2) = Node3Txt.Text.ToUpper
                SetupFrm.NodeDisCmdTxt.Text = vbNullString
                SetupFrm.NodePromptTxt.Text = vbNullString
                MyBBS = BbsCallSignTxt.Text.ToUpper
                ' Builds "BBS VIA A,B,": each entry is followed by a comma, and the loop stops at
                ' the first empty slot.
                SetupFrm.BbsConCmdTxt.Text = MyBBS & " VIA "
                For MaxNode2 = 0 To UBound(BbsNode)
                    If BbsNode(MaxNode2) = vbNullString Then Exit For
                    SetupFrm.BbsConCmdTxt.Text = SetupFrm.BbsConCmdTxt.Text & BbsNode(MaxNode2) & ","
                Next
                ' Removes the trailing comma. Example: MyBBS "BBS" with nodes "A" and "B" gives
                ' "BBS VIA A,B," and then "BBS VIA A,B". Node1 is required, so there is always at
                ' least one comma to remove.
                SetupFrm.BbsConCmdTxt.Text = Mid(SetupFrm.BbsConCmdTxt.Text, 1, Len(SetupFrm.BbsConCmdTxt.Text) - 1)
            ' Same steps as the digipeater case but with five fields, because Flexnet mode shows
            ' Node4Txt and Node5Txt.
            Case Is = "FLEX"
                If Node1Txt.Text = vbNullString Then
                    MsgBox("Flexnet call sign is missing", MsgBoxStyle.Information)
                    Exit Sub
                End If
                MaxNode = 0
                If Node2Txt.Text <> vbNullString Then MaxNode = 1
                If Node3Txt.Text <> vbNullString Then MaxNode = 2
                If Node4Txt.Text <> vbNullString Then MaxNode = 3
                If Node5Txt.Text <> vbNullString Then MaxNode = 4
                ReDim BbsNode(MaxNode)
                BbsNode(0) = Node1Txt.Text.ToUpper
                If Node2Txt.Text <> vbNullString Then BbsNode(1) = Node2Txt.Text.ToUpper
                If Node3Txt.Text <> vbNullString Then BbsNode(2) = Node3Txt.Text.ToUpper
                If Node4Txt.Text <> vbNullString Then BbsNode(3) = Node4Txt.Text.ToUpper
                If Node5Txt.Text <> vbNullString Then BbsNode(4) = Node5Txt.Text.ToUpper
                SetupFrm.NodeDisCmdTxt.Text = vbNullString
                SetupFrm.NodePromptTxt.Text = vbNullString
                MyBBS = BbsCallSignTxt.Text.ToUpper
                SetupFrm.BbsConCmdTxt.Text = MyBBS & " VIA "
                ' Same comma join and trailing-comma removal as the digipeater path. Example:
                ' nodes "A", "B", "C" give "BBS VIA A,B,C".
                For MaxNode2 = 0 To UBound(BbsNode)
                    If BbsNode(MaxNode2) = vbNullString Then Exit For
                    SetupFrm.BbsConCmdTxt.Text = SetupFrm.BbsConCmdTxt.Text & BbsNode(MaxNode2) & ","
                Next
                SetupFrm.BbsConCmdTxt.Text = Mid(SetupFrm.BbsConCmdTxt.Text, 1, Len(SetupFrm.BbsConCmdTxt.Text) - 1)
            ' Node mode chains one connect per node, so besides call signs it keeps a disconnect
            ' command and an expected prompt for each node.
            Case Is = "NODES"
                If Node1Txt.Text = vbNullString Then
                    MsgBox("Node call sign is missing", MsgBoxStyle.Information)
                    Exit Sub
                End If
                MaxNode = 0
                If Node2Txt.Text <> vbNullString Then MaxNode = 1
                If Node3Txt.Text <> vbNullString Then MaxNode = 2
                If Node4Txt.Text <> vbNullString Then MaxNode = 3
                If Node5Txt.Text <> vbNullString Then MaxNode = 4

                ' The first disconnect command and first prompt are required. Later ones are
                ' optional, but each node gets a slot in all three arrays, as Load and the
                ' disconnect through the nodes read them by node number; an empty one stays Nothing.
                If NodeDisCmd1Txt.Text = vbNullString Then
                    MsgBox("Node Disconnect Command is missing", MsgBoxStyle.Information)
                    Exit Sub
                End If
                If NodeProm1Txt.Text = vbNullString Then
                    MsgBox("Node Prompt is missing.", MsgBoxStyle.Information)
                    Exit Sub
                End If

                ' The node call signs are validated and stored exactly as in the other path modes.
                ReDim BbsNode(MaxNode)
                BbsNode(0) = Node1Txt.Text.ToUpper
                If Node2Txt.Text <> vbNullString Then BbsNode(1) = Node2Txt.Text.ToUpper
                If Node3Txt.Text <> vbNullString Then BbsNode(2) = Node3Txt.Text.ToUpper
                If Node4Txt.Text <> vbNullString Then BbsNode(3) = Node4Txt.Text.ToUpper
                If Node5Txt.Text <> vbNullString Then BbsNode(4) = Node5Txt.Text.ToUpper

                ' Same size as BbsNode, so index i in all three arrays refers to the same node.
                ReDim BbsNodeDisCmd(MaxNode)
                BbsNodeDisCmd(0) = NodeDisCmd1Txt.Text.ToUpper
                If NodeDisCmd2Txt.Text <> vbNullString Then BbsNodeDisCmd(1) = NodeDisCmd2Txt.Text.ToUpper
                If NodeDisCmd3Txt.Text <> vbNullString Then BbsNodeDisCmd(2) = NodeDisCmd3Txt.Text.ToUpper
                If NodeDisCmd4Txt.Text <> vbNullString Then BbsNodeDisCmd(3) = NodeDisCmd4Txt.Text.ToUpper
                If NodeDisCmd5Txt.Text <> vbNullString Then BbsNodeDisCmd(4) = NodeDisCmd5Txt.Text.ToUpper

                ReDim BbsNodePrompt(MaxNode)
                BbsNodePrompt(0) = NodeProm1Txt.Text.ToUpper
                If NodeProm2Txt.Text <> vbNullString Then BbsNodePrompt(1) = NodeProm2Txt.Text.ToUpper
                If NodeProm3Txt.Text <> vbNullString Then BbsNodePrompt(2) = NodeProm3Txt.Text.ToUpper
                If NodeProm4Txt.Text <> vbNullString Then BbsNodePrompt(3) = NodeProm4Txt.Text.ToUpper
                If NodeProm5Txt.Text <> vbNullString Then BbsNodePrompt(4) = NodeProm5Txt.Text.ToUpper


                SetupFrm.NodeDisCmdTxt.Text = vbNullString
                SetupFrm.NodePromptTxt.Text = vbNullString
                MyBBS = BbsCallSignTxt.Text.ToUpper
                ' Starts empty because the node path is written as "A/B/BBS", with the BBS call
                ' sign last rather than first.
                SetupFrm.BbsConCmdTxt.Text = vbNullString
                For MaxNode2 = 0 To UBound(BbsNode)
                    If BbsNode(MaxNode2) = vbNullString Then Exit For
                    SetupFrm.BbsConCmdTxt.Text = SetupFrm.BbsConCmdTxt.Text & BbsNode(MaxNode2) & "/"
                Next
                ' Appending MyBBS after the last "/" closes the path, so this string needs no
                ' trailing-slash removal. Example: nodes "A" and "B" give "A/B/BBS".
                SetupFrm.BbsConCmdTxt.Text = SetupFrm.BbsConCmdTxt.Text & MyBBS
                ' Joins the disconnect commands with "/" and stops at the first empty slot, so a
                ' command left blank for a middle node cuts off those after it.
                For MaxNode2 = 0 To UBound(BbsNodeDisCmd)
                    If BbsNodeDisCmd(MaxNode2) = vbNullString Then Exit For
                    SetupFrm.NodeDisCmdTxt.Text = SetupFrm.NodeDisCmdTxt.Text & BbsNodeDisCmd(MaxNode2) & "/"
                Next
                ' Removes the final "/". This is possible because the first disconnect command was
                ' required above.
                SetupFrm.NodeDisCmdTxt.Text = Mid(SetupFrm.NodeDisCmdTxt.Text, 1, Len(SetupFrm.NodeDisCmdTxt.Text) - 1)
                ' Prompts are joined the same way; the first prompt is required, so the final "/"
                ' removal always has one to remove.
                For MaxNode2 = 0 To UBound(BbsNodePrompt)
                    If BbsNodePrompt(MaxNode2) = vbNullString Then Exit For
                    SetupFrm.NodePromptTxt.Text = SetupFrm.NodePromptTxt.Text & BbsNodePrompt(MaxNode2) & "/"
                Next
                SetupFrm.NodePromptTxt.Text = Mid(SetupFrm.NodePromptTxt.Text, 1, Len(SetupFrm.NodePromptTxt.Text) - 1)

        End Select

        ' Reached only after every check for the chosen mode has passed.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Only BbsTypeConnect is restored, because only OK writes the arrays, MyBBS and the SetupFrm
    ''' fields.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        BbsTypeConnect = BbsTypeConnectHold
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' One handler serves all four mode options. It unchecks the other three itself, shows or hides
    ''' the field groups for the mode, and records the mode in BbsTypeConnect.
    ''' </summary>
    Private Sub BbsOpt(ByVal sender As Object, ByVal e As System.EventArgs) Handles DirectOpt.Click, DigiesOpt.Click, FlexOpt.Click, NodesOpt.Click
        ' Direct mode hides every path field. Clearing Node1Txt runs the TextChanged chain, which
        ' disables the later fields and saves their text in their Tags.
        If sender.Equals(DirectOpt) Then
            DigiesOpt.Checked = False
            FlexOpt.Checked = False
            NodesOpt.Checked = False
            NodesGrpBox.Visible = False
            InsLbl.Text = "Direct connect just enter BBS Call Sign."
            NDisCmdGrpBox.Visible = False
            NodePromptGrpBox.Visible = False
            ' Node1Txt is cleared before BbsTypeConnect is changed, so its TextChanged chain runs
            ' under the previously selected mode's rules.
            Node1Txt.Text = vbNullString
            BbsTypeConnect = "DIRECT"
        End If

        ' Digipeater mode shows three node fields and hides the fourth and fifth.
        If sender.Equals(DigiesOpt) Then
            DirectOpt.Checked = False
            FlexOpt.Checked = False
            NodesOpt.Checked = False
            Node4Txt.Visible = False
            Node5Txt.Visible = False
            ' These coordinates match the digipeater and Flexnet branches in Load; change both
            ' places together.
            Dim OptLoc As New Point(136, 186)
            NodesGrpBox.Location = OptLoc
            NodesGrpBox.Text = "BBS Connect Through Digipeaters"
            NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Digipeaters." & vbCrLf & _
                          "Enter them in the order that they will be passed through." & vbCrLf & _
                          "Note you do not have to use all three Digi Fields."
            NDisCmdGrpBox.Visible = False
            NodePromptGrpBox.Visible = False
            Node1Txt.Text = vbNullString
            BbsTypeConnect = "DIGIPEATER"
        End If

        ' Flexnet mode shows all five node fields but not the disconnect and prompt groups,
        ' because each node is only listed in the VIA path.
        If sender.Equals(FlexOpt) Then
            DirectOpt.Checked = False
            DigiesOpt.Checked = False
            NodesOpt.Checked = False
            Node4Txt.Visible = True
            Node5Txt.Visible = True
            Dim OptLoc As New Point(136, 186)
            NodesGrpBox.Location = OptLoc
            NodesGrpBox.Text = "BBS Connect Through Flexnet Nodes"
            NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Flexnet Nodes" & vbCrLf & _
                          "Enter them in the order that they will be passed through." & vbCrLf & _
                          "Note you do not have to use all five FlexNet Node Fields."
            NDisCmdGrpBox.Visible = False
            NodePromptGrpBox.Visible = False
            Node1Txt.Text = vbNullString
            BbsTypeConnect = "FLEX"
        End If

        ' Node mode is the only one that shows the disconnect command and prompt groups. The node
        ' group moves left to (12, 186), and Load uses the same point.
        If sender.Equals(NodesOpt) Then
            DirectOpt.Checked = False
            DigiesOpt.Checked = False
            FlexOpt.Checked = False
            Node4Txt.Visible = True
            Node5Txt.Visible = True
            Dim OptLoc As New Point(12, 186)
            NodesGrpBox.Location = OptLoc
            NodesGrpBox.Text = "BBS Connect Through Nodes"
            NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Nodes" & vbCrLf & _
                          "Enter them in the order that they will be passed through." & vbCrLf & _
                          "Note you do not have to use all five Node Fields." & vbCrLf & _
                          "Enter Node Disconnect Commands and Node Prompts for each Node you have entered."
            NDisCmdGrpBox.Visible = True
            NodePromptGrpBox.Visible = True
            Node1Txt.Text = vbNullString
            BbsTypeConnect = "NODES"
        End If
    End Sub

    ''' <summary>
    ''' First link of the chain. In digipeater or Flexnet mode it gates Node2Txt directly; in node
    ''' mode it gates this node's disconnect command field instead.
    ''' </summary>
    Private Sub Node1Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Node1Txt.TextChanged
        Select Case BbsTypeConnect
            Case Is = "DIGIPEATER", "FLEX"
                If Node1Txt.Text <> vbNullString Then
                    Node2Txt.Enabled = True
                    ' Restores text saved in the Tag when this field was last cleared, or put
                    ' there by Load, so an entry survives being disabled and enabled again.
                    Node2Txt.Text = Node2Txt.Tag
                Else
                    Node2Txt.Enabled = False
                    ' The text must be saved to the Tag before it is cleared. Clearing fires that
                    ' field's own TextChanged, which passes the clearing on down the chain.
                    Node2Txt.Tag = Node2Txt.Text
                    Node2Txt.Text = vbNullString
                End If
            Case Is = "NODES"
                If Node1Txt.Text <> vbNullString Then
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
    ''' In node mode the chain runs node, then disconnect command, then prompt, then next node. This
    ''' link gates the first node's prompt.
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
    ''' A filled first prompt unlocks the second node call sign, so in node mode a node can be added
    ''' only after the previous node is complete.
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
    ''' Same gating as Node1Txt_TextChanged, one step further along: Node3Txt in path modes, the
    ''' second disconnect command in node mode.
    ''' </summary>
    Private Sub Node2Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Node2Txt.TextChanged
        Select Case BbsTypeConnect
            Case Is = "DIGIPEATER", "FLEX"
                If Node2Txt.Text <> vbNullString Then
                    Node3Txt.Enabled = True
                    Node3Txt.Text = Node3Txt.Tag
                Else
                    Node3Txt.Enabled = False
                    Node3Txt.Tag = Node3Txt.Text
                    Node3Txt.Text = vbNullString
                End If
            Case Is = "NODES"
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
    ''' Gates the second node's prompt on its disconnect command, with the same Tag save and
    ''' restore.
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
    ''' A filled second prompt unlocks the third node call sign.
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
    ''' In digipeater mode this enables Node4Txt even though that field is hidden there.
    ''' </summary>
    Private Sub Node3Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Node3Txt.TextChanged
        Select Case BbsTypeConnect
            Case Is = "DIGIPEATER", "FLEX"
                If Node3Txt.Text <> vbNullString Then
                    Node4Txt.Enabled = True
                    Node4Txt.Text = Node4Txt.Tag
                Else
                    Node4Txt.Enabled = False
                    Node4Txt.Tag = Node4Txt.Text
                    Node4Txt.Text = vbNullString
                End If
            Case Is = "NODES"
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
    ''' Gates the third node's prompt on its disconnect command.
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
    ''' A filled third prompt unlocks the fourth node call sign.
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
    ''' Same link for the fourth node: Node5Txt in path modes, the fourth disconnect command in node
    ''' mode.
    ''' </summary>
    Private Sub Node4Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Node4Txt.TextChanged
        Select Case BbsTypeConnect
            Case Is = "DIGIPEATER", "FLEX"
                If Node4Txt.Text <> vbNullString Then
                    Node5Txt.Enabled = True
                    Node5Txt.Text = Node5Txt.Tag
                Else
                    Node5Txt.Enabled = False
                    Node5Txt.Tag = Node5Txt.Text
                    Node5Txt.Text = vbNullString
                End If
            Case Is = "NODES"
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
    ''' Gates the fourth node's prompt on its disconnect command.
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
    ''' A filled fourth prompt unlocks the fifth and last node call sign.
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
    ''' Nothing follows the fifth node in the path modes, so this link acts only in node mode, where
    ''' it gates the fifth disconnect command.
    ''' </summary>
    Private Sub Node5Txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Node5Txt.TextChanged
        If BbsTypeConnect = "NODES" Then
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
    ''' Last link of the node-mode chain: the fifth prompt depends on the fifth disconnect command.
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
    ''' Selects the option and shows the fields for the current mode, then refills the fields from
    ''' MyBBS and the shared arrays.
    ''' </summary>
    Private Sub BBSFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Taken before the empty-to-DIRECT change below, so Cancel restores the value exactly as
        ' it was, even when it was empty.
        BbsTypeConnectHold = BbsTypeConnect
        ' An empty mode is treated as direct and saved as "DIRECT". Because of that, none of the
        ' later If blocks match.
        If BbsTypeConnect = vbNullString Or BbsTypeConnect = "DIRECT" Then
            DirectOpt.Checked = True
            DigiesOpt.Checked = False
            FlexOpt.Checked = False
            NodesOpt.Checked = False
            NodesGrpBox.Visible = False
            InsLbl.Text = "Direct connect just enter BBS Call Sign."
            NDisCmdGrpBox.Visible = False
            NodePromptGrpBox.Visible = False
            BbsTypeConnect = "DIRECT"
            BbsCallSignTxt.Text = MyBBS
        End If
        If BbsTypeConnect = "DIGIPEATER" Then
            DigiesOpt.Checked = True
            DirectOpt.Checked = False
            FlexOpt.Checked = False
            NodesOpt.Checked = False
            Node4Txt.Visible = False
            Node5Txt.Visible = False
            Dim OptLoc As New Point(136, 186)
            NodesGrpBox.Location = OptLoc
            NodesGrpBox.Text = "BBS Connect Through Digipeaters"
            NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Digipeaters." & vbCrLf & _
                          "Enter them in the order that they will be passed through." & vbCrLf & _
                          "Note you do not have to use all three Digi Fields."
            NDisCmdGrpBox.Visible = False
            NodePromptGrpBox.Visible = False
            BbsCallSignTxt.Text = MyBBS
            ' The Tags must be filled before Node1Txt.Text is set. Setting Node1Txt fires the
            ' chain that copies each Tag into its field. Example, UBound 2: Node1 is filled, then
            ' Node2 is enabled and filled from its Tag, then Node3 is filled from its Tag.
            Select Case UBound(BbsNode)
                Case Is = 0
                    Node1Txt.Text = BbsNode(0)
                Case Is = 1
                    Node2Txt.Tag = BbsNode(1)
                    Node1Txt.Text = BbsNode(0)
                Case Is = 2
                    Node2Txt.Tag = BbsNode(1)
                    Node3Txt.Tag = BbsNode(2)
                    Node1Txt.Text = BbsNode(0)
                ' An array with more than three slots loads nothing, so the node fields stay
                ' empty.
                Case Else
            End Select
        End If

        If BbsTypeConnect = "FLEX" Then
            FlexOpt.Checked = True
            DirectOpt.Checked = False
            DigiesOpt.Checked = False
            NodesOpt.Checked = False
            Node4Txt.Visible = True
            Node5Txt.Visible = True
            Dim OptLoc As New Point(136, 186)
            NodesGrpBox.Location = OptLoc
            NodesGrpBox.Text = "BBS Connect Through Flexnet Nodes"
            NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Flexnet Nodes" & vbCrLf & _
                          "Enter them in the order that they will be passed through." & vbCrLf & _
                          "Note you do not have to use all five FlexNet Node Fields."
            NDisCmdGrpBox.Visible = False
            NodePromptGrpBox.Visible = False
            BbsCallSignTxt.Text = MyBBS
            ' Same Tags-first order as the digipeater branch, covering up to five nodes.
            Select Case UBound(BbsNode)
                Case Is = 0
                    Node1Txt.Text = BbsNode(0)
                Case Is = 1
                    Node2Txt.Tag = BbsNode(1)
                    Node1Txt.Text = BbsNode(0)
                Case Is = 2
                    Node2Txt.Tag = BbsNode(1)
                    Node3Txt.Tag = BbsNode(2)
                    Node1Txt.Text = BbsNode(0)
                Case Is = 3
                    Node2Txt.Tag = BbsNode(1)
                    Node3Txt.Tag = BbsNode(2)
                    Node4Txt.Tag = BbsNode(3)
                    Node1Txt.Text = BbsNode(0)
                Case Is = 4
                    Node2Txt.Tag = BbsNode(1)
                    Node3Txt.Tag = BbsNode(2)
                    Node4Txt.Tag = BbsNode(3)
                    Node5Txt.Tag = BbsNode(4)
                    Node1Txt.Text = BbsNode(0)
                ' Any other upper bound loads nothing into the node fields.
                Case Else
            End Select
        End If

        If BbsTypeConnect = "NODES" Then
            NodesOpt.Checked = True
            DirectOpt.Checked = False
            DigiesOpt.Checked = False
            FlexOpt.Checked = False
            Node4Txt.Visible = True
            Node5Txt.Visible = True
            Dim OptLoc As New Point(12, 186)
            NodesGrpBox.Location = OptLoc
            NodesGrpBox.Text = "BBS Connect Through Nodes"
            NodesGrpBox.Visible = True
            InsLbl.Text = "Enter Call Signs of Nodes" & vbCrLf & _
                          "Enter them in the order that they will be passed through." & vbCrLf & _
                          "Note you do not have to use all five Node Fields." & vbCrLf & _
                          "Enter Node Disconnect Commands and Node Prompts for each Node you have entered."
            NDisCmdGrpBox.Visible = True
            NodePromptGrpBox.Visible = True
            BbsCallSignTxt.Text = MyBBS
            ' The three arrays are read at the same indexes, which the OK handler's equal sizing
            ' guarantees. Setting Node1Txt last starts the chain node, disconnect command, prompt,
            ' next node, which refills every field from its Tag.
            Select Case UBound(BbsNode)
                Case Is = 0
                    NodeDisCmd1Txt.Tag = BbsNodeDisCmd(0)
                    NodeProm1Txt.Tag = BbsNodePrompt(0)
                    Node1Txt.Text = BbsNode(0)
                Case Is = 1
                    Node2Txt.Tag = BbsNode(1)
                    NodeDisCmd1Txt.Tag = BbsNodeDisCmd(0)
                    NodeDisCmd2Txt.Tag = BbsNodeDisCmd(1)
                    NodeProm1Txt.Tag = BbsNodePrompt(0)
                    NodeProm2Txt.Tag = BbsNodePrompt(1)
                    Node1Txt.Text = BbsNode(0)
                Case Is = 2
                    Node2Txt.Tag = BbsNode(1)
                    Node3Txt.Tag = BbsNode(2)
                    NodeDisCmd1Txt.Tag = BbsNodeDisCmd(0)
                    NodeDisCmd2Txt.Tag = BbsNodeDisCmd(1)
                    NodeDisCmd3Txt.Tag = BbsNodeDisCmd(2)
                    NodeProm1Txt.Tag = BbsNodePrompt(0)
                    NodeProm2Txt.Tag = BbsNodePrompt(1)
                    NodeProm3Txt.Tag = BbsNodePrompt(2)
                    Node1Txt.Text = BbsNode(0)
                Case Is = 3
                    Node2Txt.Tag = BbsNode(1)
                    Node3Txt.Tag = BbsNode(2)
                    Node4Txt.Tag = BbsNode(3)
                    NodeDisCmd1Txt.Tag = BbsNodeDisCmd(0)
                    NodeDisCmd2Txt.Tag = BbsNodeDisCmd(1)
                    NodeDisCmd3Txt.Tag = BbsNodeDisCmd(2)
                    NodeDisCmd4Txt.Tag = BbsNodeDisCmd(3)
                    NodeProm1Txt.Tag = BbsNodePrompt(0)
                    NodeProm2Txt.Tag = BbsNodePrompt(1)
                    NodeProm3Txt.Tag = BbsNodePrompt(2)
                    NodeProm4Txt.Tag = BbsNodePrompt(3)
                    Node1Txt.Text = BbsNode(0)
                Case Is = 4
                    Node2Txt.Tag = BbsNode(1)
                    Node3Txt.Tag = BbsNode(2)
                    Node4Txt.Tag = BbsNode(3)
                    Node5Txt.Tag = BbsNode(4)
                    NodeDisCmd1Txt.Tag = BbsNodeDisCmd(0)
                    NodeDisCmd2Txt.Tag = BbsNodeDisCmd(1)
                    NodeDisCmd3Txt.Tag = BbsNodeDisCmd(2)
                    NodeDisCmd4Txt.Tag = BbsNodeDisCmd(3)
                    NodeDisCmd5Txt.Tag = BbsNodeDisCmd(4)
                    NodeProm1Txt.Tag = BbsNodePrompt(0)
                    NodeProm2Txt.Tag = BbsNodePrompt(1)
                    NodeProm3Txt.Tag = BbsNodePrompt(2)
                    NodeProm4Txt.Tag = BbsNodePrompt(3)
                    NodeProm5Txt.Tag = BbsNodePrompt(4)
                    Node1Txt.Text = BbsNode(0)

                ' Any other upper bound loads nothing into the node, disconnect command or prompt
                ' fields.
                Case Else
            End Select
        End If

    End Sub

End Class
