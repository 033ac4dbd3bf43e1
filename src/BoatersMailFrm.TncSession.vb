' Drives a terminal session over the serial port. Each chunk of received text is echoed to two
' displays and appended to the ResponceTxt buffer. That buffer is then matched against expected
' prompts to choose the next command to write back. Form fields carry state between events:
' ConnectedToWhat and JJBNumber track a hop-by-hop connect through up to four relay nodes, Mode
' picks which stage handles the buffer, and FilesSent counts steps inside a stage. Reading stages
' save incoming messages as numbered .bmf files in the inbox, sending stages move outbox\*.bmf
' files to sent, and stages chain through Recsendmail("SENDMAIL") and end with a disconnect or
' SortEmail.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Public Class BoatersMailFrm
    Inherits System.Windows.Forms.Form

#Region "Event Handlers - SCScom1_DataReceived"
	
    ''' <summary>
    ''' Runs each time the serial port raises DataReceived, which .NET does off the UI thread.
    ''' Because of that, every step works on whatever text has built up in ResponceTxt over several
    ''' events, not on one complete reply. Each block that acts on a prompt clears, trims or
    ''' re-primes the buffer, so the same text does not trigger it again on the next event. A block
    ''' whose prompt is incomplete does nothing, and the buffer keeps growing until a later chunk
    ''' completes it.
    ''' </summary>
    Private Sub SCScom1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SCScom1.DataReceived

        ' Holds the rebuilt text of one received message until it is written to an inbox file.
        Dim TextOnlyStr As String
        ' Outbox paths, filled only in the disconnect block, for renaming to .bmf.
        Dim ListOfMailStrs() As String
        Dim ListOfMailStr As String
        Dim DataStr As String
        ' Holds either a line just read from a file or the first non-empty body line of a tactical
        ' message.
        Dim ReadLinesStr As String
        Dim commandstr As String
        ' Line index reused by several loops. In the WL2K listing its final value also sizes
        ' ListOfW2kMsg.
        Dim linecount As Long
        ' In the tactical parser this is the first buffer line scanned for the next message;
        ' elsewhere it is a plain loop index.
        Dim tempint1 As Long = 0
        ' Index of the header line being checked in the tactical parser. After that loop it marks
        ' where the body search starts.
        Dim tempint2 As Long = 0
        TextOnlyStr = Nothing

        'Read Packet Data from SCS Tracker - Modem Port.
        DataStr = SCScom1.ReadExisting()

        ' Every test below reads this accumulated buffer. A prompt split across two serial reads
        ' is matched only once its second part has arrived.
        ResponceTxt.Text = ResponceTxt.Text & DataStr

        ' The echo to TermTxt goes through a delegate when this runs off the UI thread, which is
        ' the normal case for DataReceived. The direct branch covers a call already on that
        ' thread.
        If TermTxt.InvokeRequired Then
            Dim d As New UpDateTermTxt(AddressOf UpDateTermTxtHandler)
            TermTxt.Invoke(d, New Object() {DataStr})
        Else
            TermTxt.AppendText(DataStr)
        End If

        ' PacketTextTxt keeps a running log of the raw traffic and is updated the same way.
        If PacketTextTxt.InvokeRequired Then
            Dim d As New UpDatePacketTextTxt(AddressOf UpDatePacketTextTxtHandler)
            PacketTextTxt.Invoke(d, New Object() {DataStr})
        Else

            ' Only the direct path checks the size: the log is emptied once it passes
            ' 2,000,000,000 characters, before the new chunk is added.
            If Len(PacketTextTxt.Text) > 2000000000 Then
                PacketTextTxt.Text = ""
            End If
            PacketTextTxt.AppendText(DataStr)
        End If


        'If boaters mail is disconnected - Reset
        If InStr(UCase(ResponceTxt.Text), "*** DISCONNECTED") Then
            ' Clearing ConnectedToWhat and the buffer keeps the routing blocks below from acting
            ' on this event. A gateway capture cut off by the drop is closed, and the next session
            ' starts at its first step.
            ConnectedToWhat = Nothing
            ' Closes the writer opened by the GATEWAY stage when the drop came after it was opened
            ' but before the NO-MORE-MESSAGES step closed it.
            If MyFileWriter IsNot Nothing Then MyFileWriter.Close()
            FilesSent = 0

            ' Writes Ctrlc and a carriage return to the port. The buffer is then emptied so the
            ' disconnect text is not matched again on the next event.
            commandstr = Ctrlc & Chr(13)
            SCScom1.Write(commandstr)
            ResponceTxt.Text = ""

            ' Each outbox file's extension is changed to ".bmf", so the whole queue matches the
            ' *.bmf lookups used for sending. For example, outbox\7.tmp becomes outbox\7.bmf. A
            ' file already named .bmf is left as it is.
            ListOfMailStrs = Directory.GetFiles(DataDirPath & "\outbox\")
            For Each ListOfMailStr In ListOfMailStrs
                ' Rename here is the Visual Basic file rename. Skipping names that already end in
                ' .bmf means no file is renamed onto itself.
                If Not ListOfMailStr.EndsWith(".bmf") Then Rename(ListOfMailStr, Path.ChangeExtension(ListOfMailStr, ".bmf"))
            Next

        End If
        'If boaters mail is connected - Go to BBS Node 1
        If InStr(UCase(ResponceTxt.Text), "*** CONNECTED TO") And JJBNumber = 0 Then
            ' The first hop runs only while JJBNumber is still 0 and the modem reports "***
            ' CONNECTED TO". If the connect type for the current target is not "NODES", commandstr
            ' stays Nothing and nothing is written.
            commandstr = Nothing

            ' Relay nodes are stored from index 1, so UBound gives the node count. 0 connects
            ' straight to MyBBS and jumps to step 11; 1 to 4 connects to BbsNode(1) and moves to
            ' step 1. For example, with UBound 2 this sends "C " & BbsNode(1) and sets JJBNumber
            ' to 1. A UBound above 4 matches no case and sends nothing.
            If ConnectedToWhat = "BBS" And BbsTypeConnect = "NODES" Then
                Select Case UBound(BbsNode)
                    Case 0
                        commandstr = "C " & MyBBS & Chr(13)
                        JJBNumber = 11
                    Case 1 To 4
                        commandstr = "C " & BbsNode(1) & Chr(13)
                        JJBNumber = 1
                End Select
                ' Emptying the buffer here also stops the step-1 block below from matching this
                ' same "CONNECTED TO" text. The node's own reply must arrive first.
                ResponceTxt.Text = Nothing
            End If
            ' Same hop table for a WINLINK target, using WinNode and MyWinLink.
            If ConnectedToWhat = "WINLINK" And WinTypeConnect = "NODES" Then
                Select Case UBound(WinNode)
                    Case 0
                        commandstr = "C " & MyWinLink & Chr(13)
                        JJBNumber = 11
                    Case 1 To 4
                        commandstr = "C " & WinNode(1) & Chr(13)
                        JJBNumber = 1
                End Select
                ResponceTxt.Text = Nothing
            End If

            ' Same hop table for a GATEWAY target, using GateNode and MyGateWay.
            If ConnectedToWhat = "GATEWAY" And GateTypeConnect = "NODES" Then
                Select Case UBound(GateNode)
                    Case 0
                        commandstr = "C " & MyGateWay & Chr(13)
                        JJBNumber = 11
                    Case 1 To 4
                        commandstr = "C " & GateNode(1) & Chr(13)
                        JJBNumber = 1
                End Select
                ResponceTxt.Text = Nothing
            End If

            ' Nothing is written when no table applied, for example when ConnectedToWhat holds
            ' none of the three values.
            If commandstr <> Nothing Then
                SCScom1.Write(commandstr)
            End If
        End If

        'If boaters mail connected to BBS Node1 wait for BBS - Go to BBS Node 2
        If InStr(UCase(ResponceTxt.Text), "CONNECTED TO") And JJBNumber = 1 Then
            ' Second hop, reached once the first node answers "CONNECTED TO". UBound 1 means node
            ' 1 was the last relay, so the destination is dialled and JJBNumber jumps to 11.
            ' UBound 2 to 4 dials node 2 and moves to step 2.
            commandstr = Nothing

            ' The buffer is cleared inside each matching target block. That keeps the step-2 block
            ' below from acting on this same reply in this event.
            If ConnectedToWhat = "BBS" And BbsTypeConnect = "NODES" Then
                Select Case UBound(BbsNode)
                    Case 1
                        commandstr = "C " & MyBBS & Chr(13)
                        JJBNumber = 11
                    Case 2 To 4
                        commandstr = "C " & BbsNode(2) & Chr(13)
                        JJBNumber = 2
                End Select
                ResponceTxt.Text = Nothing
            End If
            If ConnectedToWhat = "WINLINK" And WinTypeConnect = "NODES" Then
                Select Case UBound(WinNode)
                    Case 1
                        commandstr = "C " & MyWinLink & Chr(13)
                        JJBNumber = 11
                    Case 2 To 4
                        commandstr = "C " & WinNode(2) & Chr(13)
                        JJBNumber = 2
                End Select
                ResponceTxt.Text = Nothing
            End If

            If ConnectedToWhat = "GATEWAY" And GateTypeConnect = "NODES" Then
                Select Case UBound(GateNode)
                    Case 1
                        commandstr = "C " & MyGateWay & Chr(13)
                        JJBNumber = 11
                    Case 2 To 4
                        commandstr = "C " & GateNode(2) & Chr(13)
                        JJBNumber = 2
                End Select
                ResponceTxt.Text = Nothing
            End If

            ' commandstr is Nothing when the target is not a "NODES" connection, so nothing is
            ' sent.
            If commandstr <> Nothing Then
                SCScom1.Write(commandstr)
            End If
        End If
        'If boaters mail connected to BBS Node2 wait for BBS - Go to BBS Node 3
        If InStr(UCase(ResponceTxt.Text), "CONNECTED TO") And JJBNumber = 2 Then
            ' Third hop. Worked trace with UBound(GateNode) = 2: step 0 sends "C " & GateNode(1)
            ' and sets 1; the next reply sends "C " & GateNode(2) and sets 2; the reply after that
            ' lands here in case 2, sends "C " & MyGateWay and sets 11.
            commandstr = Nothing

            ' UBound 2 ends the chain at the destination; 3 or 4 dials node 3.
            If ConnectedToWhat = "BBS" And BbsTypeConnect = "NODES" Then
                Select Case UBound(BbsNode)
                    Case 2
                        commandstr = "C " & MyBBS & Chr(13)
                        JJBNumber = 11
                    Case 3 To 4
                        commandstr = "C " & BbsNode(3) & Chr(13)
                        JJBNumber = 3
                End Select
                ResponceTxt.Text = Nothing
            End If
            If ConnectedToWhat = "WINLINK" And WinTypeConnect = "NODES" Then
                Select Case UBound(WinNode)
                    Case 2
                        commandstr = "C " & MyWinLink & Chr(13)
                        JJBNumber = 11
                    Case 3 To 4
                        commandstr = "C " & WinNode(3) & Chr(13)
                        JJBNumber = 3
                End Select
                ResponceTxt.Text = Nothing
            End If

            If ConnectedToWhat = "GATEWAY" And GateTypeConnect = "NODES" Then
                Select Case UBound(GateNode)
                    Case 2
                        commandstr = "C " & MyGateWay & Chr(13)
                        JJBNumber = 11
                    Case 3 To 4
                        commandstr = "C " & GateNode(3) & Chr(13)
                        JJBNumber = 3
                End Select
                ResponceTxt.Text = Nothing
            End If

            ' As in the earlier hops, a write happens only when a table matched.
            If commandstr <> Nothing Then
                SCScom1.Write(commandstr)
            End If
        End If
        'If boaters mail connected - Go to BBS Node 4
        If InStr(UCase(ResponceTxt.Text), "CONNECTED TO") And JJBNumber = 3 Then
            ' Fourth hop. UBound 3 ends the chain at the destination; 4 dials node 4 and moves to
            ' step 4.
            commandstr = Nothing

            If ConnectedToWhat = "BBS" And BbsTypeConnect = "NODES" Then
                Select Case UBound(BbsNode)
                    Case 3
                        commandstr = "C " & MyBBS & Chr(13)
                        JJBNumber = 11
                    Case 4
                        commandstr = "C " & BbsNode(4) & Chr(13)
                        JJBNumber = 4
                End Select
                ResponceTxt.Text = Nothing
            End If

            If ConnectedToWhat = "WINLINK" And WinTypeConnect = "NODES" Then
                Select Case UBound(WinNode)
                    Case 3
                        commandstr = "C " & MyWinLink & Chr(13)
                        JJBNumber = 11
                    Case 4
                        commandstr = "C " & WinNode(4) & Chr(13)
                        JJBNumber = 4
                End Select
                ResponceTxt.Text = Nothing
            End If

            If ConnectedToWhat = "GATEWAY" And GateTypeConnect = "NODES" Then
                Select Case UBound(GateNode)
                    Case 3
                        commandstr = "C " & MyGateWay & Chr(13)
                        JJBNumber = 11
                    Case 4
                        commandstr = "C " & GateNode(4) & Chr(13)
                        JJBNumber = 4
                End Select
                ResponceTxt.Text = Nothing
            End If

            ' Sends the hop chosen above, if any.
            If commandstr <> Nothing Then
                SCScom1.Write(commandstr)
            End If
        End If
        'If boaters mail connected to Node 4 - Go to BBS
        If InStr(UCase(ResponceTxt.Text), "CONNECTED TO") And JJBNumber = 4 Then
            ' After node 4 only the destination remains, so no table lookup is needed. Every
            ' target goes to step 11 from here.
            commandstr = Nothing

            If ConnectedToWhat = "BBS" And BbsTypeConnect = "NODES" Then
                commandstr = "C " & MyBBS & Chr(13)
                JJBNumber = 11
                ResponceTxt.Text = Nothing
            End If

            If ConnectedToWhat = "WINLINK" And WinTypeConnect = "NODES" Then
                commandstr = "C " & MyWinLink & Chr(13)
                JJBNumber = 11
                ResponceTxt.Text = Nothing
            End If

            If ConnectedToWhat = "GATEWAY" And GateTypeConnect = "NODES" Then
                commandstr = "C " & MyGateWay & Chr(13)
                JJBNumber = 11
                ResponceTxt.Text = Nothing
            End If


            ' Nothing is written if the target type is not "NODES".
            If commandstr <> Nothing Then
                SCScom1.Write(commandstr)
            End If

        End If

        ' Step 11 means the final connect has gone out. The first "[" in the buffer, as in the
        ' "[WL2K" and "[GATEWAYSCS]" texts matched below, moves the chain to step 12. Everything
        ' before that "[" is dropped, so the Mode blocks see only the remote system's text.
        If JJBNumber = 11 And InStr(ResponceTxt.Text, "[") Then
            JJBNumber = 12
            ResponceTxt.Text = Mid(ResponceTxt.Text, InStr(ResponceTxt.Text, "["))
        End If


        ' Mode picks the protocol stage. An empty or unknown Mode does nothing beyond the echo and
        ' connect handling above.
        Select Case Mode
            Case Is = "STARTUP" 'Mode 0
                ' Waits for "CMD:" in any letter case, then sends MyEcho, MyCall and MYALIAS in
                ' one go without waiting between the commands. The buffer is not cleared here.
                If InStr(UCase(ResponceTxt.Text), "CMD:") Then
                    commandstr = MyEcho & Chr(13)
                    SCScom1.Write(commandstr)
                    commandstr = "MyCall " & MyCall & Chr(13)
                    SCScom1.Write(commandstr)
                    commandstr = "MYALIAS " & MyAlias & Chr(13)
                    SCScom1.Write(commandstr)

                    ' The program is now in the ready state - to connect to one of the CMS servers.
                    Mode = ""
                End If

            ' READMAIL covers two remote kinds: the tactical BBS identified by GLBbsIdTxt, and
            ' "[WL2K". The outcome is always one of three: a disconnect, a hand-over to sending,
            ' or a pending command whose reply will arrive in a later event.
            Case Is = "READMAIL" 'Mode 1
                'If boaters mail read command is Retry - Starts read command process over
                If InStr(UCase(ResponceTxt.Text), "*** RETRY") Then
                    ResponceTxt.Text = ""
                    Mode = ""
                    ' JbFileName2 holds a FreeFile number. A nonzero value means a file may still
                    ' be open; the blocks below set it back to 0 after closing.
                    If JbFileName2 Then
                        FileClose(JbFileName2)
                    End If

                    ' Leaving here stops any later block from acting on the retry text.
                    Exit Sub
                End If

                'If boaters mail read command is timeout - exit out of all mail stuff
                If InStr(UCase(ResponceTxt.Text), "*** TIMEOUT") Then
                    If JbFileName2 Then
                        FileClose(JbFileName2)
                    End If
                    ResponceTxt.Text = ""
                    Mode = ""
                    Exit Sub
                End If

                'Tactical
                '**************************************************************************************************************************************************************************
                If InStr(UCase(ResponceTxt.Text), GLBbsIdTxt) Then
                    ' The upper-cased buffer is searched for GLBbsIdTxt as stored, so the match
                    ' needs GLBbsIdTxt to be upper case. At the first prompt, JBOnlyOnceFlag lets
                    ' GLListMineTxt go out once. rname is set to GLBbsIdTxt, which the SENDMAIL
                    ' stage tests to pick the tactical prompts.
                    If InStr(ResponceTxt.Text, GLBbsPromptTxt) And JBOnlyOnceFlag Then
                        rname = GLBbsIdTxt
                        ' Some BBS Commands are only read once.
                        JBOnlyOnceFlag = False
                        commandstr = GLListMineTxt & Chr(13)
                        SCScom1.Write(commandstr)
                        ' The buffer is reset to GLBbsIdTxt rather than emptied. That keeps the
                        ' outer identity test true when the list reply arrives in a later event.
                        ResponceTxt.Text = GLBbsIdTxt
                    End If

                    'List command response has a prompt and there is no MsgTxt. Begin reading messages in BBS
                    If InStr(ResponceTxt.Text, GLBbsPromptTxt) And InStr(ResponceTxt.Text, GLMsgNumTxt) = 0 And BbsRMStr <> GLReadMsgTxt Then
                        ' No message number in the listing, and reading not started, means nothing
                        ' is waiting on the BBS. Dir returns the first outbox\*.bmf name, or an
                        ' empty string when there is none.
                        MsgBaseName = Dir(DataDirPath & "\outbox\*.bmf", FileAttribute.Normal)
                        If MsgBaseName = "" Then
                            If TermTxt.InvokeRequired Then
                                Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                TermTxt.Invoke(d, New Object() {"No Messages"})
                            Else
                                TermTxt.AppendText(Chr(13) & Chr(10) & "No Messages" & Chr(13) & Chr(10))
                            End If
                            If TermTxt.InvokeRequired Then
                                Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                TermTxt.Invoke(d, New Object() {GLBbsdisTxt})
                            Else
                                TermTxt.AppendText(GLBbsdisTxt)
                            End If
                            ' A "/" in ShoreCallSign selects DisConNode, which leaves the relay
                            ' nodes one at a time after GLBbsdisTxt. Otherwise Mode is cleared and
                            ' the stage ends.
                            If InStr(ShoreCallSign, "/") Then
                                Mode = "DisConNode"
                            Else
                                Mode = ""
                            End If
                            ResponceTxt.Text = ""
                            ' The disconnect text is written after the mode change, so its reply
                            ' is handled by the stage just chosen.
                            commandstr = GLBbsdisTxt & Chr(13)
                            SCScom1.Write(commandstr)
                            Exit Sub
                        End If

                        ' With outbox mail waiting, FilesSent is reset and control passes to
                        ' Recsendmail("SENDMAIL").
                        FilesSent = 0
                        ResponceTxt.Text = ""
                        Recsendmail("SENDMAIL")
                        Exit Sub
                    End If

                    ' A message number plus a prompt means mail is waiting. GLReadMsgTxt is sent
                    ' once, and BbsRMStr records that, so neither this block nor the empty-listing
                    ' block above runs again.
                    If InStr(ResponceTxt.Text, GLBbsPromptTxt) <> 0 And InStr(ResponceTxt.Text, GLMsgNumTxt) <> 0 And BbsRMStr <> GLReadMsgTxt Then
                        If TermTxt.InvokeRequired Then
                            Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                            TermTxt.Invoke(d, New Object() {GLReadMsgTxt})
                        Else
                            TermTxt.AppendText(GLReadMsgTxt)
                        End If
                        BbsRMStr = GLReadMsgTxt
                        ResponceTxt.Text = GLBbsIdTxt & vbNewLine
                        commandstr = GLReadMsgTxt & Chr(13)
                        SCScom1.Write(commandstr)
                    End If

                    ' Parses every message in the read reply. Messages are separated by
                    ' GLEndOFMsgTxt, and NextMessage is re-entered once for each marker still in
                    ' the buffer. BbsKMStr stops this block once the kill command has been sent.
                    If InStr(ResponceTxt.Text, GLBbsPromptTxt) And BbsRMStr = GLReadMsgTxt And BbsKMStr <> GLRemMyMsgTxt Then
                        Dim FromStr As String = Nothing
                        Dim sendDate As String = Nothing
                        Dim toItem As String = Nothing
                        Dim subItem As String = Nothing
                        ' txtReadBox is never shown; it is used only to split one message into
                        ' lines. It is disposed after the last message.
                        Dim txtReadBox As New TextBox
                        linecount = 0
                        tempint1 = 1

' Each pass handles one message. Locals are cleared first so header values from the previous
' message cannot carry over.
NextMessage:
                        eFilenameStr = Nothing
                        FromStr = Nothing
                        sendDate = Nothing
                        toItem = Nothing
                        subItem = Nothing

                        txtReadBox.Text = Nothing
                        ' A message with no marker is copied to the end of the buffer.
                        For linecount = tempint1 To ResponceTxt.Lines.Length - 1
                            If InStr(ResponceTxt.Lines(linecount), GLEndOFMsgTxt) Then
                                Exit For
                            End If
                            txtReadBox.AppendText(ResponceTxt.Lines(linecount) & vbNewLine)
                        Next

                        ' Cuts the buffer one character past the end of the marker. For example, a
                        ' 5-character marker at position 100 leaves text from position 106. If no
                        ' marker exists, InStr gives 0 and the text starts at GLEndOFMsgTxt.Length
                        ' + 1.
                        ResponceTxt.Text = Mid(ResponceTxt.Text, InStr(ResponceTxt.Text, GLEndOFMsgTxt) + GLEndOFMsgTxt.Length + 1)
                        ' A body that already holds "BelvaRo" is kept from that word on and tagged
                        ' "SP ". Other messages get a header rebuilt from the GLFromTxt, GLToTxt
                        ' and GLSubjectTxt lines.
                        If InStr(txtReadBox.Text, "BelvaRo") Then
                            TextOnlyStr = Mid(txtReadBox.Text, InStr(txtReadBox.Text, "BelvaRo"))
                            TextOnlyStr = "SP " & vbNewLine & TextOnlyStr
                        Else
                            ' Looks for lines that begin with GLFromTxt, GLToTxt and GLSubjectTxt,
                            ' each keeping the text after its prefix. A later match replaces an
                            ' earlier one, and the scan stops once all three are set.
                            For tempint2 = 0 To txtReadBox.Lines.Length - 1
                                If Mid(txtReadBox.Lines(tempint2), 1, Len(GLFromTxt)) = GLFromTxt Then
                                    FromStr = "From:" & Mid(txtReadBox.Lines(tempint2), Len(GLFromTxt) + 1)
                                End If
                                If Mid(txtReadBox.Lines(tempint2), 1, Len(GLToTxt)) = GLToTxt Then
                                    toItem = "To:" & Mid(txtReadBox.Lines(tempint2), Len(GLToTxt) + 1)
                                End If
                                If Mid(txtReadBox.Lines(tempint2), 1, Len(GLSubjectTxt)) = GLSubjectTxt Then
                                    subItem = "Subject:" & Mid(txtReadBox.Lines(tempint2), Len(GLSubjectTxt) + 1)
                                End If
                                If FromStr <> Nothing And toItem <> Nothing And subItem <> Nothing Then
                                    Exit For
                                End If
                            Next tempint2

                            ' A From line is required. tempint2 is either the line where all three
                            ' headers became complete, or Lines.Length after a full scan. The
                            ' message is also rejected when that index is the last line.
                            If FromStr <> Nothing And tempint2 <> txtReadBox.Lines.Length - 1 Then
                                TextOnlyStr = FromStr & vbNewLine
                                ' The Date header comes from GetSendDate, not from the message.
                                sendDate = GetSendDate()
                                TextOnlyStr = TextOnlyStr & "Date: " & sendDate & vbNewLine

                                ' Missing To and Subject lines get placeholder values rather than
                                ' rejecting the message.
                                If toItem = Nothing Then
                                    TextOnlyStr = TextOnlyStr & "To: No To" & vbNewLine
                                Else
                                    TextOnlyStr = TextOnlyStr & toItem & vbNewLine
                                End If

                                If subItem = Nothing Then
                                    TextOnlyStr = TextOnlyStr & "Subject: No Subject" & vbNewLine
                                Else
                                    TextOnlyStr = TextOnlyStr & subItem & vbNewLine
                                End If

                                TextOnlyStr = TextOnlyStr & vbNewLine
                                ReadLinesStr = Nothing

                                ' Moves forward to the first non-empty line after the headers.
                                ' Reaching the last line first marks the message "NG", and it is
                                ' not saved.
                                Do
                                    tempint2 = tempint2 + 1
                                    If tempint2 >= txtReadBox.Lines.Length - 1 Then
                                        eFilenameStr = "NG"
                                        Exit Do
                                    End If
                                    ReadLinesStr = txtReadBox.Lines(tempint2)
                                Loop While Len(ReadLinesStr) <= 0

                                ' The body starts at the first occurrence of that line's text
                                ' anywhere in the message. If the same text appears earlier, the
                                ' copy starts from that earlier spot.
                                TextOnlyStr = TextOnlyStr & Mid(txtReadBox.Text, InStr(txtReadBox.Text, ReadLinesStr))
                                ' Rebuilt messages get the same "SP " and "BelvaRo" lead as
                                ' messages kept whole above.
                                TextOnlyStr = "SP " & vbNewLine & "BelvaRo" & vbNewLine & TextOnlyStr

                            Else
                                ' A message without a usable From line is marked "NG" and skipped.
                                eFilenameStr = "NG"
                            End If
                        End If


                        ' Only messages not marked "NG" are saved. Each takes the next JbFileName
                        ' number, so a counter at 41 writes inbox\42.bmf.
                        If eFilenameStr = Nothing Then
                            JbFileName = JbFileName + 1
                            ' FreeFile gives an unused file number. Output mode creates the file
                            ' or overwrites one with the same name.
                            JbFileName2 = FreeFile()
                            FileOpen(JbFileName2, DataDirPath & "\inbox\" & JbFileName & ".bmf", VB.OpenMode.Output)
                            PrintLine(JbFileName2, TextOnlyStr)
                            FileClose(JbFileName2)
                        End If
                        TextOnlyStr = ""
                        tempint1 = 0
                        ' Repeats while another end marker remains.
                        If InStr(ResponceTxt.Text, GLEndOFMsgTxt) Then GoTo NextMessage
                        ' Zero tells the retry and timeout checks that no file is open.
                        JbFileName2 = 0
                        txtReadBox.Text = ""
                        txtReadBox.Dispose()
                        TextOnlyStr = ""

                        If TermTxt.InvokeRequired Then
                            Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                            TermTxt.Invoke(d, New Object() {GLRemMyMsgTxt})
                        Else
                            TermTxt.AppendText(GLRemMyMsgTxt)
                        End If
                        ' Setting BbsKMStr to GLRemMyMsgTxt turns off the parser above and turns
                        ' on the next block once the prompt returns.
                        BbsKMStr = GLRemMyMsgTxt
                        ' Primed again so the outer identity test matches the kill command's
                        ' reply.
                        ResponceTxt.Text = GLBbsIdTxt & vbNewLine
                        commandstr = GLRemMyMsgTxt & Chr(13)
                        SCScom1.Write(commandstr)
                    End If

                    ' After the kill command's prompt, the stage either disconnects, when there is
                    ' no outbox mail, or hands over to sending.
                    If InStr(ResponceTxt.Text, GLBbsPromptTxt) And BbsKMStr = GLRemMyMsgTxt Then
                        MsgBaseName = Dir(DataDirPath & "\outbox\*.bmf", FileAttribute.Normal)

                        If MsgBaseName = "" Then
                            If InStr(ShoreCallSign, "/") Then
                                Mode = "DisConNode"
                            Else
                                Mode = ""
                            End If
                            ResponceTxt.Text = ""
                            FilesSent = 0

                            If TermTxt.InvokeRequired Then
                                Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                TermTxt.Invoke(d, New Object() {"No More Messages"})
                            Else
                                TermTxt.AppendText(Chr(13) & Chr(10) & "No More Messages" & Chr(13) & Chr(10))
                            End If

                            If TermTxt.InvokeRequired Then
                                Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                TermTxt.Invoke(d, New Object() {GLBbsdisTxt})
                            Else
                                TermTxt.AppendText(GLBbsdisTxt)
                            End If
                            commandstr = GLBbsdisTxt & Chr(13)
                            SCScom1.Write(commandstr)
                            ' This path calls SortEmail after the disconnect is written; the
                            ' earlier no-messages path does not.
                            SortEmail()

                            Exit Sub
                        End If

                        ' Mode, FilesSent and MsgBaseName are cleared before the hand-over to
                        ' Recsendmail.
                        ResponceTxt.Text = ""
                        Mode = ""
                        FilesSent = 0
                        MsgBaseName = ""
                        Recsendmail("SENDMAIL")
                        Exit Sub
                    End If
                End If

                'Tactical WL2K
                '*******************************************************************************************************************************************************************
                If InStr(UCase(ResponceTxt.Text), "[WL2K") Then

                    ' At the first prompt ending in MyWinLink & " >", the reply must also contain
                    ' "via " & MyWinLink. If it does not, "B" is sent, rname is cleared and the
                    ' stage ends.
                    If InStr(ResponceTxt.Text, MyWinLink & " >") And JBOnlyOnceFlag Then

                        If InStr(ResponceTxt.Text, "via " & MyWinLink) Then
                            ' rname is the text that ends each later reply in this path. Every
                            ' block below waits for it before acting.
                            rname = "via " & MyWinLink
                            JBOnlyOnceFlag = False
                            ResponceTxt.Text = "[WL2K" & vbNewLine
                            FilesSent = 0
                            commandstr = "LM" & Chr(13)
                            SCScom1.Write(commandstr)
                        Else

                            If TermTxt.InvokeRequired Then
                                Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                TermTxt.Invoke(d, New Object() {"B"})
                            Else
                                TermTxt.AppendText("B")
                            End If
                            If InStr(ShoreCallSign, "/") Then
                                Mode = "DisConNode"
                            Else
                                Mode = ""
                            End If
                            ResponceTxt.Text = ""
                            rname = Nothing
                            commandstr = "B" & Chr(13)
                            SCScom1.Write(commandstr)

                            Exit Sub
                        End If
                    End If

                    ' An empty listing is recognised by "No pending messages found..." together
                    ' with rname.
                    If rname <> Nothing Then
                        If InStr(ResponceTxt.Text, rname) <> 0 And InStr(ResponceTxt.Text, "No pending messages found...") <> 0 Then
                            ' Dir returns the first outbox\*.bmf name, or an empty string when
                            ' nothing is queued.
                            MsgBaseName = Dir(DataDirPath & "\outbox\*.bmf", FileAttribute.Normal)
                            If MsgBaseName = "" Then
                                If TermTxt.InvokeRequired Then
                                    Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                    TermTxt.Invoke(d, New Object() {"No Messages"})
                                Else
                                    TermTxt.AppendText(Chr(13) & Chr(10) & "No Messages" & Chr(13) & Chr(10))
                                End If

                                If TermTxt.InvokeRequired Then
                                    Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                    TermTxt.Invoke(d, New Object() {"B"})
                                Else
                                    TermTxt.AppendText("B")
                                End If

                                If InStr(ShoreCallSign, "/") Then
                                    Mode = "DisConNode"
                                Else
                                    Mode = ""
                                End If
                                ResponceTxt.Text = ""
                                rname = Nothing

                                commandstr = "B" & Chr(13)
                                SCScom1.Write(commandstr)

                                Exit Sub
                            End If
                            ' Mail is queued, so reading is skipped and control passes to sending.
                            FilesSent = 0
                            ResponceTxt.Text = ""
                            rname = Nothing
                            Recsendmail("SENDMAIL")
                            Exit Sub
                        End If
                    End If

                    ' Handles a listing that has messages. Because the empty-listing block above
                    ' exits when it matches, this block runs only for a non-empty listing while
                    ' FilesSent is 0.
                    If rname <> Nothing Then
                        If InStr(ResponceTxt.Text, rname) And FilesSent = 0 Then

                            ' Two hidden text boxes split lines: txtTextBox3 holds the raw buffer
                            ' and readmailbox receives its non-blank lines.
                            Dim readmailbox As New TextBox
                            Dim txtTextBox3 As New TextBox
                            readmailbox.Visible = False
                            readmailbox.Multiline = True
                            ' MaxLength 0 lifts the text box length limit. With WordWrap off, each
                            ' line stays a single Lines entry.
                            readmailbox.MaxLength = 0
                            readmailbox.WordWrap = False
                            txtTextBox3.Visible = False
                            txtTextBox3.Multiline = True
                            txtTextBox3.MaxLength = 0
                            txtTextBox3.WordWrap = False
                            txtTextBox3.Text = ResponceTxt.Text

                            For linecount = 0 To txtTextBox3.Lines.Length - 1
                                If Len(txtTextBox3.Lines(linecount)) <> 0 Then
                                    readmailbox.AppendText(txtTextBox3.Lines(linecount) & vbNewLine)
                                End If
                            Next
                            txtTextBox3.Dispose()

                            ' TempRxCnt1 is the 1-based index of the listed message being fetched.
                            TempRxCnt1 = 1
                            For linecount = 1 To readmailbox.Lines.Length - 1
                                If (InStr(readmailbox.Lines(linecount) & vbNewLine, rname)) Then
                                    Exit For
                                End If
                            Next
                            linecount = linecount - 1
                            ReDim ListOfW2kMsg(linecount)
                            linecount = 0
                            For tempint1 = 1 To readmailbox.Lines.Length - 1
                                If (InStr(readmailbox.Lines(tempint1) & vbNewLine, rname)) Then
                                    Exit For
                                End If
                                linecount = linecount + 1
                                ' The first 12 characters of each listed line are kept as the ID
                                ' sent after "R ". Index 0 stays unused.
                                ListOfW2kMsg(linecount) = Mid(readmailbox.Lines(tempint1), 1, 12)
                            Next

                            ResponceTxt.Text = "[WL2K" & vbNewLine
                            ' FilesSent 1 routes the next prompt to the per-message read block
                            ' below.
                            FilesSent = 1
                            If TermTxt.InvokeRequired Then
                                Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                TermTxt.Invoke(d, New Object() {"R " & ListOfW2kMsg(TempRxCnt1)})
                            Else
                                TermTxt.AppendText("R " & ListOfW2kMsg(TempRxCnt1))
                            End If
                            readmailbox.Dispose()
                            commandstr = "R " & ListOfW2kMsg(TempRxCnt1) & Chr(13)
                            SCScom1.Write(commandstr)
                        End If
                    End If

                    If rname <> Nothing Then
                        ' Each reply to an "R" command is parsed here and saved as one inbox file.
                        If InStr(ResponceTxt.Text, rname) And FilesSent = 1 Then

                            Dim readmailbox As New TextBox
                            Dim txtTextBox3 As New TextBox

                            readmailbox.Visible = False
                            readmailbox.Multiline = True
                            readmailbox.MaxLength = 0
                            readmailbox.WordWrap = False
                            txtTextBox3.Visible = False
                            txtTextBox3.Multiline = True
                            txtTextBox3.MaxLength = 0
                            txtTextBox3.WordWrap = False
                            txtTextBox3.Text = ResponceTxt.Text

                            'Write Header File
                            For linecount = 0 To txtTextBox3.Lines.Length - 1
                                ' Copies non-blank lines up to and including the first line
                                ' containing "Subject:". linecount then points at that line in
                                ' txtTextBox3.
                                If Len(txtTextBox3.Lines(linecount)) <> 0 Then
                                    readmailbox.AppendText(txtTextBox3.Lines(linecount) & vbNewLine)
                                End If
                                If InStr(txtTextBox3.Lines(linecount), "Subject:") Then
                                    Exit For
                                End If
                            Next
                            ' Write Body of Message to Temp textbox, delete blank lines in mesage.
                            For tempint1 = linecount + 1 To txtTextBox3.Lines.Length - 1
                                ' In the body, a single blank line is dropped and two in a row
                                ' become one. Copying stops at a blank last line, so the prompt
                                ' line after a blank line is still copied.
                                If Len(txtTextBox3.Lines(tempint1)) <> 0 Then
                                    readmailbox.AppendText(txtTextBox3.Lines(tempint1) & vbNewLine)
                                Else
                                    If tempint1 + 1 > txtTextBox3.Lines.Length - 1 Then
                                        Exit For
                                    End If
                                    If Len(txtTextBox3.Lines(tempint1 + 1)) = 0 Then
                                        readmailbox.AppendText(vbNewLine)
                                        tempint1 = tempint1 + 1
                                    End If
                                End If
                            Next

                            txtTextBox3.Dispose()
                            ' The msg base has been identified and read.
                            If Mid(readmailbox.Lines(3), 7, 5) = "SMTP:" Then
                                TextOnlyStr = "From: " & Mid(readmailbox.Lines(3), 12) & vbNewLine
                            Else
                                TextOnlyStr = "From: " & Mid(readmailbox.Lines(3), 7) & vbNewLine
                            End If
                            TextOnlyStr = TextOnlyStr & "Date: " & Mid(readmailbox.Lines(2), 7) & vbNewLine
                            TextOnlyStr = TextOnlyStr & "To: " & Mid(readmailbox.Lines(4), 5) & vbNewLine
                            TextOnlyStr = TextOnlyStr & "Subject: " & Mid(readmailbox.Lines(7), 10) & vbNewLine
                            TextOnlyStr = TextOnlyStr & vbNewLine

                            linecount = 7
                            Do
                                linecount = linecount + 1
                                If (InStr(readmailbox.Lines(linecount) & vbNewLine, rname)) Then
                                    Exit Do
                                End If
                                TextOnlyStr = TextOnlyStr & readmailbox.Lines(linecount) & vbNewLine
                            Loop
                            ' WL2K messages are saved with a leading "SMTP: " line, where the
                            ' tactical path uses "SP ".
                            TextOnlyStr = "SMTP: " & vbNewLine & TextOnlyStr
                            ' Uses the same inbox numbering counter as the tactical path.
                            JbFileName = JbFileName + 1
                            JbFileName2 = FreeFile()
                            FileOpen(JbFileName2, DataDirPath & "\inbox\" & JbFileName & ".bmf", VB.OpenMode.Output)
                            PrintLine(JbFileName2, TextOnlyStr)
                            FileClose(JbFileName2)
                            TextOnlyStr = ""
                            readmailbox.Text = ""
                            readmailbox.Dispose()
                            JbFileName2 = 0
                            eFilenameStr = ""
                            ' Re-primed so the outer "[WL2K" test matches the next reply.
                            ResponceTxt.Text = "[WL2K" & vbNewLine
                            TempRxCnt1 = TempRxCnt1 + 1
                            ' Requests the next ID while any remain. After the last one, "KM" is
                            ' sent and FilesSent 2 waits for its prompt.
                            If TempRxCnt1 <= UBound(ListOfW2kMsg) Then
                                If TermTxt.InvokeRequired Then
                                    Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                    TermTxt.Invoke(d, New Object() {"R " & ListOfW2kMsg(TempRxCnt1)})
                                Else
                                    TermTxt.AppendText("R " & ListOfW2kMsg(TempRxCnt1))
                                End If
                                commandstr = "R " & ListOfW2kMsg(TempRxCnt1) & Chr(13)
                                SCScom1.Write(commandstr)
                            Else
                                FilesSent = 2
                                If TermTxt.InvokeRequired Then
                                    Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                    TermTxt.Invoke(d, New Object() {"KM"})
                                Else
                                    TermTxt.AppendText("KM")
                                End If
                                commandstr = "KM" & Chr(13)
                                SCScom1.Write(commandstr)
                            End If
                        End If
                    End If

                    If rname <> Nothing Then
                        ' The prompt after "KM" ends reading. The outbox then decides between
                        ' leaving with "B" and handing over to sending.
                        If InStr(ResponceTxt.Text, rname) And FilesSent = 2 Then
                            FilesSent = 3
                            MsgBaseName = Dir(DataDirPath & "\outbox\*.bmf", FileAttribute.Normal)
                            If MsgBaseName = "" Then
                                If InStr(ShoreCallSign, "/") Then
                                    Mode = "DisConNode"
                                Else
                                    Mode = ""
                                End If
                                ResponceTxt.Text = ""
                                rname = Nothing

                                FilesSent = 0
                                If TermTxt.InvokeRequired Then
                                    Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                    TermTxt.Invoke(d, New Object() {"No More Messages"})
                                Else
                                    TermTxt.AppendText(Chr(13) & Chr(10) & "No More Messages" & Chr(13) & Chr(10))
                                End If

                                If TermTxt.InvokeRequired Then
                                    Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                    TermTxt.Invoke(d, New Object() {"B"})
                                Else
                                    TermTxt.AppendText("B")
                                End If

                                commandstr = "B" & Chr(13)
                                SCScom1.Write(commandstr)
                                ' SortEmail runs only after the disconnect command has been
                                ' written.
                                SortEmail()
                                Exit Sub
                            End If

                            ResponceTxt.Text = ""
                            rname = Nothing
                            Mode = ""
                            FilesSent = 0
                            MsgBaseName = ""
                            Recsendmail("SENDMAIL")
                            Exit Sub
                        End If
                    End If
                End If

            ' Sending uses FilesSent as a three-step counter: 0 waits for the subject request, 1
            ' for the body request, 2 for the closing prompt.
            Case Is = "SENDMAIL" 'Mode 2
                'Tactical or Winlink Login prompt looks for different promt OK.
                If rname = GLBbsIdTxt Then
                    LoginStr = GLSendSubTxt
                    BodyStr = GLEnterBodyTxt
                    promptsign = GLBbsPromptTxt
                Else
                    LoginStr = "Enter subject line for new message:"
                    BodyStr = "Enter the message body ending with /EX on a separate line:"
                    promptsign = ">"
                End If

                'If boaters mail send mail command is Retry - Starts send command process over
                If InStr(ResponceTxt.Text, "*** RETRY") Then
                    ResponceTxt.Text = ""
                    Mode = ""
                    If JbFileName2 Then
                        FileClose(JbFileName2)
                    End If

                    Exit Sub
                End If

                'Make sure BBS is ready to receive Subject line for message.
                If InStr(ResponceTxt.Text, LoginStr) And FilesSent = 0 Then

                    ' The first *.bmf file found in the outbox is the one sent. The body step
                    ' looks it up again and relies on the outbox not changing in between.
                    MsgBaseName = Dir(DataDirPath & "\outbox\*.bmf", FileAttribute.Normal)

                    ' Reads lines until the first one starting with "Subject:", and sends its text
                    ' from position 10, after "Subject: ". With no such line, the last line read
                    ' is sent instead, or an empty string for an empty file.
                    JbFileName2 = FreeFile()
                    FileOpen(JbFileName2, DataDirPath & "\outbox\" & MsgBaseName, VB.OpenMode.Input)
                    commandstr = ""
                    Do While Not EOF(JbFileName2)
                        commandstr = LineInput(JbFileName2)
                        If Mid(commandstr, 1, 8) = "Subject:" Then
                            commandstr = Mid(commandstr, 10)
                            Exit Do
                        End If
                    Loop

                    If TermTxt.InvokeRequired Then
                        Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                        TermTxt.Invoke(d, New Object() {commandstr})
                    Else
                        TermTxt.AppendText(Chr(13) & Chr(10) & commandstr & Chr(13) & Chr(10))
                    End If

                    commandstr = commandstr & Chr(13)
                    SCScom1.Write(commandstr)
                    ' Moves on to wait for the body request.
                    FilesSent = 1
                    FileClose(JbFileName2)
                    JbFileName2 = 0
                End If

                'Make sure BBS is ready to receive Message Body of message.
                If InStr(ResponceTxt.Text, BodyStr) And FilesSent = 1 Then
                    ' Finds the same first file again, skips its first line and sends each
                    ' remaining line with a carriage return, the Subject line included. No end
                    ' marker is added here, so any terminator the remote expects must come from
                    ' the file's own lines.
                    MsgBaseName = Dir(DataDirPath & "\outbox\*.bmf", FileAttribute.Normal)

                    JbFileName2 = FreeFile()
                    FileOpen(JbFileName2, DataDirPath & "\outbox\" & MsgBaseName, VB.OpenMode.Input)
                    ' This first read discards the file's first line.
                    commandstr = LineInput(JbFileName2)
                    Do While Not EOF(JbFileName2)
                        commandstr = LineInput(JbFileName2)
                        If TermTxt.InvokeRequired Then
                            Dim d As New UpDateTermTxt(AddressOf UpDateTermTxtHandler)
                            TermTxt.Invoke(d, New Object() {commandstr & Chr(13) & Chr(10)})
                        Else
                            TermTxt.AppendText(commandstr & Chr(13) & Chr(10))
                        End If

                        commandstr = commandstr & Chr(13)
                        SCScom1.Write(commandstr)
                    Loop
                    FileClose(JbFileName2)
                    JbFileName2 = 0
                    ' Moves on to wait for the closing prompt.
                    FilesSent = 2
                End If

                'If message is sent correctly the message file is taken out of que and the email process starts over.
                If InStr(ResponceTxt.Text, promptsign) And FilesSent = 2 Then
                    FileCopy(DataDirPath & "\outbox\" & MsgBaseName, DataDirPath & "\sent\" & MsgBaseName)
                    Kill(DataDirPath & "\outbox\" & MsgBaseName)
                    ResponceTxt.Text = ""
                    FilesSent = 0
                    Recsendmail("SENDMAIL")
                    Exit Sub
                End If

            ' Walks back through the relay chain from NodeNumber down. Each time that node's
            ' prompt appears, its disconnect command is sent and NodeNumber drops by one; at -1
            ' the stage ends. For example, NodeNumber 2 sends the commands for indexes 2, 1 and 0
            ' in turn.
            Case Is = "DisConNode" 'mode = 3
                Select Case ConnectedToWhat
                    Case Is = "BBS"
                        If InStr(ResponceTxt.Text, BbsNodePrompt(NodeNumber)) Then
                            ResponceTxt.Text = Nothing
                            commandstr = BbsNodeDisCmd(NodeNumber) & Chr(13)
                            SCScom1.Write(commandstr)
                            NodeNumber = NodeNumber - 1
                        End If
                        ' Checked in the same event, so the stage ends as soon as the command for
                        ' index 0 has gone out.
                        If NodeNumber = -1 Then
                            ResponceTxt.Text = Nothing
                            Mode = Nothing
                        End If
                    Case Is = "WINLINK"
                        ' Same walk using the WinNode prompt and command tables.
                        If InStr(ResponceTxt.Text, WinNodePrompt(NodeNumber)) Then
                            ResponceTxt.Text = Nothing
                            commandstr = WinNodeDisCmd(NodeNumber) & Chr(13)
                            SCScom1.Write(commandstr)
                            NodeNumber = NodeNumber - 1
                        End If
                        If NodeNumber = -1 Then
                            ResponceTxt.Text = Nothing
                            Mode = Nothing
                        End If
                    Case Is = "GATEWAY"
                        ' Same walk using the GateNode prompt and command tables.
                        If InStr(ResponceTxt.Text, GateNodePrompt(NodeNumber)) Then
                            ResponceTxt.Text = Nothing
                            commandstr = GateNodeDisCmd(NodeNumber) & Chr(13)
                            SCScom1.Write(commandstr)
                            NodeNumber = NodeNumber - 1
                        End If
                        If NodeNumber = -1 Then
                            ResponceTxt.Text = Nothing
                            Mode = Nothing
                        End If
                End Select

            ' Gateway exchange: the greeting is answered, "QST" arms a capture of everything up to
            ' "NO-MORE-MESSAGES", and "QRU" with nothing armed goes straight to sending.
            Case Is = "GATEWAY" 'mode = 4
                'Read and forward any messages tp belvaro user

                If InStr(ResponceTxt.Text, "[GATEWAYSCS]") Then
                    ' The gateway's "[GATEWAYSCS]" greeting is answered with "[BELVARO]".
                    commandstr = "[BELVARO]" & Chr(13)
                    SCScom1.Write(commandstr)
                    ResponceTxt.Text = ""
                End If

                ' "QST" below sets FilesSent to 1 at the end of a call, so the temp writer is
                ' opened on the next event.
                If FilesSent = 1 Then
                    ' StreamWriter creates temp\kb2scs.txt or overwrites it.
                    MyFileWriter = New StreamWriter(DataDirPath & "\temp\kb2scs.txt")
                    FilesSent = 2
                End If

                ' Once "NO-MORE-MESSAGES" arrives, in that event or a later one, the whole buffer
                ' is saved and split. The first line is skipped, each message runs to a line
                ' starting with "EOF" and becomes temp\N.bmf headed by "BELVARO", and a line
                ' starting with "NO-MORE-MESSAGES" after an EOF ends the split.
                If FilesSent = 2 And InStr(ResponceTxt.Text, "NO-MORE-MESSAGES") Then
                    ' Only the buffer as it stands at this moment is written; the writer is
                    ' opened, written once and closed within this stage.
                    MyFileWriter.Write(ResponceTxt.Text)
                    MyFileWriter.Close()
                    FilesSent = 3
                    JbFileName2 = FreeFile()
                    FileOpen(JbFileName2, DataDirPath & "\temp\kb2scs.txt", VB.OpenMode.Input)
                    ' Skips the capture's first line.
                    ReadLinesStr = LineInput(JbFileName2)
                    ' Opens the first message file, with the next inbox number, under temp.
                    JbFileName3 = FreeFile()
                    JbFileName = JbFileName + 1
                    FileOpen(JbFileName3, DataDirPath & "\temp\" & JbFileName & ".bmf", VB.OpenMode.Output)
                    PrintLine(JbFileName3, "BELVARO")
                    Do While Not EOF(JbFileName2)
                        ' Copies lines until one starts with "EOF", which closes the current file.
                        Do
                            ReadLinesStr = LineInput(JbFileName2)
                            If Mid(ReadLinesStr, 1, 3) <> "EOF" Then
                                PrintLine(JbFileName3, ReadLinesStr)
                            Else
                                FileClose(JbFileName3)
                                Exit Do
                            End If
                        Loop
                        ' The line after each EOF either ends the split or becomes the first body
                        ' line of the next file.
                        ReadLinesStr = LineInput(JbFileName2)
                        If Mid(ReadLinesStr, 1, 16) = "NO-MORE-MESSAGES" Then
                            FileClose(JbFileName2)
                            Exit Do
                        End If
                        JbFileName3 = FreeFile()
                        JbFileName = JbFileName + 1
                        FileOpen(JbFileName3, DataDirPath & "\temp\" & JbFileName & ".bmf", VB.OpenMode.Output)
                        PrintLine(JbFileName3, "BELVARO")
                        PrintLine(JbFileName3, ReadLinesStr)
                    Loop

                    Dim ListOfInMsgs() As String
                    Dim ListOfInMsg As String
                    ' Every .bmf in temp, including any left from an earlier run, is moved into
                    ' inbox under the same name.
                    ListOfInMsgs = Directory.GetFiles(DataDirPath & "\temp\", "*.bmf")
                    For Each ListOfInMsg In ListOfInMsgs
                        FileCopy(ListOfInMsg, DataDirPath & "\inbox\" & Path.GetFileName(ListOfInMsg))
                        Kill(ListOfInMsg)
                    Next
                    Kill(DataDirPath & "\temp\kb2scs.txt")
                    ResponceTxt.Text = ""
                    Mode = ""
                    FilesSent = 0
                    MsgBaseName = ""
                    ' After the split, control passes to sending.
                    Recsendmail("SENDMAIL")
                    Exit Sub
                End If

                ' Checked only while FilesSent is 0, so a "QST" inside captured text does not
                ' restart the capture.
                If InStr(ResponceTxt.Text, "QST") And FilesSent = 0 Then
                    FilesSent = 1
                End If

                ' If "QST" and "QRU" arrive in one buffer, "QST" wins because it has already
                ' changed FilesSent.
                If InStr(ResponceTxt.Text, "QRU") And FilesSent = 0 Then
                    ResponceTxt.Text = ""
                    Mode = ""
                    FilesSent = 0
                    MsgBaseName = ""
                    Recsendmail("SENDMAIL")
                    Exit Sub
                End If

            ' On "SCS-READY", every outbox\*.bmf is streamed without waiting for prompts. The
            ' first line of each file is skipped, the rest are sent line by line, then the file is
            ' moved to sent. "[NO-MORE-MESSAGES]" closes the batch.
            Case Is = "GATEWAYSEND" 'mode = 6
                If InStr(ResponceTxt.Text, "SCS-READY") Then
                    Dim ListOfOutMSgs() As String
                    Dim ListOfOutMSg As String
                    ListOfOutMSgs = Directory.GetFiles(DataDirPath & "\outbox\", "*.bmf")
                    For Each ListOfOutMSg In ListOfOutMSgs
                        JbFileName2 = FreeFile()
                        FileOpen(JbFileName2, ListOfOutMSg, VB.OpenMode.Input)
                        ' Discards the first line of each file before sending.
                        commandstr = LineInput(JbFileName2)
                        Do While Not EOF(JbFileName2)
                            commandstr = LineInput(JbFileName2)

                            If TermTxt.InvokeRequired Then
                                Dim d As New UpDateTermTxtJB(AddressOf UpDateTermTxtJBHand)
                                TermTxt.Invoke(d, New Object() {commandstr})
                            Else
                                TermTxt.AppendText(commandstr & Chr(13) & Chr(10))
                            End If
                            commandstr = commandstr & Chr(13)
                            SCScom1.Write(commandstr)
                        Loop
                        FileClose(JbFileName2)
                        ' Each file is copied to sent and deleted as soon as it has been written
                        ' to the port.
                        FileCopy(ListOfOutMSg, DataDirPath & "\sent\" & Path.GetFileName(ListOfOutMSg))
                        Kill(ListOfOutMSg)
                    Next

                    ' Sent after the last file, including when the outbox is empty.
                    commandstr = "[NO-MORE-MESSAGES]"
                    If TermTxt.InvokeRequired Then
                        Dim d As New UpDateTermTxtJB(AddressOf UpDateTermTxtJBHand)
                        TermTxt.Invoke(d, New Object() {commandstr})
                    Else
                        TermTxt.AppendText(commandstr & Chr(13) & Chr(10))
                    End If
                    commandstr = commandstr & Chr(13)
                    SCScom1.Write(commandstr)
                    Recsendmail("SENDMAIL")
                End If

            ' When "/EX" appears in the buffer, the whole TermTxt content is written as the next
            ' inbox file, Mode is cleared and SortEmail runs.
            Case Is = "SAVESENTEMAIL" 'mode = 7
                If InStr(ResponceTxt.Text, "/EX") Then
                    JbFileName = JbFileName + 1
                    JbFileName2 = FreeFile()
                    FileOpen(JbFileName2, DataDirPath & "\inbox\" & JbFileName & ".bmf", VB.OpenMode.Output)
                    ' Print, unlike PrintLine, adds no line ending after the text.
                    Print(JbFileName2, TermTxt.Text)
                    FileClose(JbFileName2)
                    ResponceTxt.Text = ""
                    Mode = ""
                    SortEmail()

                End If

        End Select

    End Sub
#End Region


End Class
