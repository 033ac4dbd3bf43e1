' Handles every frame the AGW port raises and dispatches on its frame-kind letter. Monitor traffic
' goes to the monitor, terminal and packet-log boxes. Connect and disconnect notices set or clear
' the shared session state in Boaters (AgwConnectedFlag, AgwConnectInProgress, AgwConPath), and
' connected data drives the automatic mail sessions. An outgoing connect can start a route through
' up to four nodes, tracked by JJBNumber, where each "CONNECTED TO" reply in a later data frame
' sends the next C command. Every data frame is appended to Boaters.AgwResponce, and the script
' chosen by Boaters.Mode reads that buffer, with MailStep as its step counter, reading and writing
' .bmf files under DataDirPath. A connect notice must set AgwConPath before session data arrives,
' because every command sent on the session goes to that path.
Imports System.Drawing.Color
Imports System.Text
Imports System.Web.Mail
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.IO
Imports System.IO.Ports
Imports System.Math
Imports System.Net.Sockets


Partial Public Class BoatersMailFrm
    Inherits System.Windows.Forms.Form

    '  Frame Data Received Event Handler 

    Private Sub AgwpePort1_FrameReceived(ByVal sender As Object, _
                  ByVal e As AgwpePort.AgwpeEventArgs) _
                  Handles AgwpePort1.FrameReceived

        ' Dispatches on the byte at offset 4 of the frame header, the frame-kind letter, which Chr
        ' turns into a one-character string. The match is case-sensitive, so "d" and "D" reach
        ' different branches. Frame kinds not listed here fall through and are ignored.
        Select Case Chr(e.HeaderBytes(4))
            Case "X"
                'frame type X is the response to the callsign registration
                'DataBytes(0) = 1 means the registration succeeded

                If e.DataBytes(0) = 0 Then 'call sign is already used by another application
                    ' Shown and closed on the main window's thread, whose form and port AGW() uses.
                    Invoke(New MethodInvoker(Sub()
                                                 MsgBox(MyCall & " call sign already in use by AGW. Closing AGW port.", MsgBoxStyle.Information)

                                                 ' MsgBox is modal, so AGW() runs only after the user
                                                 ' has closed the message.
                                                 AGW()
                                             End Sub))
                End If

            Case "U", "I"
                'frame type I is incoming connected data, frame type U is a monitored packet

                ' direwolf standard AGWPE packet code
                Dim agwdataout As String
                ' Dim with an upper bound of n gives n + 1 elements, so the copy ends with one
                ' spare zero byte. That spare byte keeps the CR lookahead below inside the array.
                ' The lookahead only runs on a CR or LF, never on the trailing zero.
                Dim DataBytesPlusOne(e.DataBytes.Length) As Byte
                ' Concatenating Nothing with & acts like concatenating "", so the first append
                ' needs no special case.
                agwdataout = Nothing

                Dim TempCharPos As Integer = 0
                Dim TempStartPos As Integer = 0

                e.DataBytes.CopyTo(DataBytesPlusOne, 0)

                'header text up to the first CR
                For TempCharPos = 0 To UBound(DataBytesPlusOne)
                    ' TempCharPos keeps its value after Exit For, so it marks the first CR and the
                    ' body loop starts one byte past it. With no CR at all, the counter ends at
                    ' UBound + 1 and the body loop does not run.
                    If DataBytesPlusOne(TempCharPos) = 13 Then Exit For
                    agwdataout = agwdataout & Chr(DataBytesPlusOne(TempCharPos))
                Next
                ' The header is cut just before its first "<". Example: "N0CALL>CQ <UI>" has "<"
                ' at position 11, so Mid keeps the first 10 characters, "N0CALL>CQ ".
                If InStr(agwdataout, "<") > 0 Then
                    agwdataout = Mid(agwdataout, 1, InStr(agwdataout, "<") - 1)
                End If
                '
                'remove the line feed add the CR/LF's (if any)
                '
                For TempStartPos = TempCharPos + 1 To UBound(DataBytesPlusOne)

                    ' Each CR or LF in the body becomes one CRLF. A CR directly followed by
                    ' another CR counts as a single break, because the counter steps past the
                    ' second one. Zero bytes, including the spare one at the end, are dropped, and
                    ' every other byte is appended as its character. Example: "A", CR, CR, "B"
                    ' gives "A" CRLF "B".
                    If DataBytesPlusOne(TempStartPos) = 13 Or DataBytesPlusOne(TempStartPos) = 10 Then
                        If DataBytesPlusOne(TempStartPos) = 13 And DataBytesPlusOne(TempStartPos + 1) = 13 Then
                            TempStartPos = TempStartPos + 1
                        End If
                        agwdataout = agwdataout & vbCrLf
                    Else
                        If DataBytesPlusOne(TempStartPos) <> 0 Then
                            agwdataout = agwdataout & Chr(DataBytesPlusOne(TempStartPos))
                        End If
                    End If
                Next
                ' end direwolf code

                If Boaters.AgwConnectedFlag = False And Boaters.AgwConnectInProgress = False Then

                    ' The port may raise this handler off the UI thread. When InvokeRequired is
                    ' true, the text goes to the control's own thread through the delegate;
                    ' otherwise it is appended directly. Every UI update in this method uses the
                    ' same two-way pattern.
                    If Me.TermTxt.InvokeRequired Then
                        Dim d As New UpDateTermTxt(AddressOf UpDateTermTxtHandler)
                        TermTxt.Invoke(d, New Object() {agwdataout})
                    Else
                        TermTxt.AppendText(agwdataout)

                    End If

                    'update Packet Log text field	

                    If Me.PacketTextTxt.InvokeRequired Then
                        Dim d As New UpDatePacketTextTxt(AddressOf UpDatePacketTextTxtHandler)
                        PacketTextTxt.Invoke(d, New Object() {agwdataout})

                    Else
                        ' On the direct path, a box whose text is longer than 2,000,000,000
                        ' characters is emptied before the append, so the log starts over instead
                        ' of growing without limit. The same check comes before each direct append
                        ' to the packet log and the monitor.
                        If Len(PacketTextTxt.Text) > 2000000000 Then PacketTextTxt.Text = ""
                        PacketTextTxt.AppendText(agwdataout)

                    End If

                End If


                If Me.MonitorTxt.InvokeRequired Then
                    Dim d As New UpDateMonitorTxt(AddressOf UpDateMonitorTxtHandler)
                    MonitorTxt.Invoke(d, New Object() {agwdataout})

                Else
                    If Len(MonitorTxt.Text) > 2000000000 Then MonitorTxt.Text = ""
                    MonitorTxt.AppendText(agwdataout)

                End If

            Case "T", "S"
                Dim mondataout2 As String
                Dim Removestr As String
                Dim replacestr As String
                ' T and S frames are only shown in the monitor and are not parsed. ASCII decoding
                ' turns any byte above 127 into "?".
                mondataout2 = System.Text.Encoding.ASCII.GetString(e.DataBytes)

                Removestr = vbCrLf + vbCrLf
                replacestr = vbCrLf

                ' Bare CRs become CRLFs first, then each doubled CRLF collapses to one. Example:
                ' "A", CR, CR becomes "A" CRLF CRLF and then "A" CRLF.
                mondataout2 = mondataout2.Replace(vbCr, vbCrLf)
                mondataout2 = mondataout2.Replace(Removestr, replacestr)

                If Me.MonitorTxt.InvokeRequired Then
                    Dim d As New UpDateMonitorTxt(AddressOf UpDateMonitorTxtHandler)
                    MonitorTxt.Invoke(d, New Object() {mondataout2})

                Else
                    If Len(MonitorTxt.Text) > 2000000000 Then MonitorTxt.Text = ""
                    MonitorTxt.AppendText(mondataout2)
                End If

            Case "C"
                Dim mondataout As String
                Dim Remove As String
                Dim replaces As String
                ' The three checks below look for "*** CONNECTED To Station" and decide whether to
                ' refuse the caller or record it as the session. InStr returns 0 when the text is
                ' absent, and comparing an Integer with Nothing compares it with 0.
                mondataout = System.Text.Encoding.ASCII.GetString(e.DataBytes)

                Remove = vbCrLf + vbCrLf
                replaces = vbCrLf
                mondataout = mondataout.Replace(vbCr, vbCrLf)
                mondataout = mondataout.Replace(Remove, replaces)

                'an incoming connect while an outgoing connect is in progress is refused
                If Boaters.AgwConnectInProgress = True And _
                    InStr(mondataout, "*** CONNECTED To Station") <> Nothing Then

                    Dim TryConnectFrom1 As String = Nothing
                    Dim agwaddrfrom() As Byte

                    ' HeaderBytes(0) is the frame's zero-based radio port, as its comparison with
                    ' MyAgwPortNum - 1 further down shows. The refusal goes back out on that same
                    ' port.
                    agwaddrfrom = e.HeaderBytes
                    ' TrimEnd strips any mix of the listed characters from the end of the string,
                    ' so CR appearing twice in the set changes nothing.
                    Dim callwstr1(4) As Char
                    callwstr1(0) = Chr(0)
                    callwstr1(1) = Chr(32)
                    callwstr1(2) = Chr(13)
                    callwstr1(3) = Chr(10)
                    callwstr1(4) = Chr(13)

                    ' The remote call is the last space-separated word of the notice. Example:
                    ' "*** CONNECTED To Station N0CALL" followed by a CR becomes "...N0CALL" CRLF
                    ' after the CR step, and the TrimEnd below leaves "N0CALL".
                    TryConnectFrom1 = Mid(mondataout, InStrRev(mondataout, " ") + 1)


                    TryConnectFrom1 = TryConnectFrom1.TrimEnd(callwstr1)


                    ' The refusal is reported on screen only when no automatic mode is running, so
                    ' a mail script's terminal text is not interrupted; the disconnect is sent
                    ' either way. Mode counts as unset for both Nothing and "", because VB string
                    ' comparison treats them as equal.
                    If Boaters.Mode = Nothing Then

                        If TermTxt.InvokeRequired Then
                            Dim d As New UpDateTermTxt(AddressOf UpDateTermTxtHandler)
                            TermTxt.Invoke(d, New Object() {vbCrLf + "Connect Request From " + TryConnectFrom1 + vbCrLf})
                        Else
                            TermTxt.AppendText(vbCrLf + "Connect Request From " + TryConnectFrom1 + vbCrLf)

                        End If
                    End If

                    ' AX25Disconnect gets the port byte, this station's call and the caller's
                    ' call. Exit Sub then skips the later checks, so a refused connect never
                    ' changes the session flags.
                    AgwpePort1.AX25Disconnect(agwaddrfrom(0), MyCall, TryConnectFrom1)

                    Exit Sub
                End If

                'an incoming connect while already connected is refused
                If Boaters.AgwConnectedFlag = True And _
                    InStr(mondataout, "*** CONNECTED To Station") <> Nothing Then

                    ' This is the same refusal, applied when a session is already up, so a second
                    ' caller cannot replace AgwConPath.
                    Dim TryConnectFrom1 As String = Nothing
                    Dim agwaddrfrom() As Byte

                    agwaddrfrom = e.HeaderBytes
                    Dim callwstr As Char() = {Chr(0), Chr(32), Chr(13), Chr(10), Chr(13)}

                    TryConnectFrom1 = Mid(mondataout, InStrRev(mondataout, " ") + 1)
                    TryConnectFrom1 = TryConnectFrom1.TrimEnd(callwstr)


                    If Boaters.Mode = Nothing Then

                        If TermTxt.InvokeRequired Then
                            Dim d As New UpDateTermTxt(AddressOf UpDateTermTxtHandler)
                            TermTxt.Invoke(d, New Object() {vbCrLf + "Connect Request From " + TryConnectFrom1 + vbCrLf})
                        Else
                            TermTxt.AppendText(vbCrLf + "Connect Request From " + TryConnectFrom1 + vbCrLf)

                        End If
                    End If


                    ' The current session's flags and path stay as they were, and only the new
                    ' caller is dropped.
                    AgwpePort1.AX25Disconnect(agwaddrfrom(0), MyCall, TryConnectFrom1)

                    Exit Sub
                End If

                ' This is an incoming connect that passed both refusals. It is accepted only when
                ' it arrived on the configured port.
                If InStr(mondataout, "*** CONNECTED To Station") <> Nothing Then

                    Dim ConFrom As String
                    ConFrom = Nothing
                    Dim agwaddrfrom() As Byte

                    ' MyAgwPortNum is one-based text and the header byte is zero-based, so a
                    ' setting of "1" accepts frames whose byte is 0. Byte.Parse throws if the
                    ' setting is not a whole number from 0 to 255.
                    agwaddrfrom = e.HeaderBytes
                    Dim callwstr As Char() = {Chr(0), Chr(32), Chr(13), Chr(10), Chr(13)}

                    ConFrom = Mid(mondataout, InStrRev(mondataout, " ") + 1)
                    ConFrom = ConFrom.TrimEnd(callwstr)

                    'connects on other ports are refused
                    If Byte.Parse(Boaters.MyAgwPortNum) - 1 <> agwaddrfrom(0) Then
                        If Boaters.Mode = Nothing Then
                            If TermTxt.InvokeRequired Then
                                Dim d As New UpDateTermTxt(AddressOf UpDateTermTxtHandler)
                                TermTxt.Invoke(d, New Object() {vbCrLf + "Connect Request From " + _
                                                                  ConFrom + " On port " + _
                                                                  Str(e.HeaderBytes(0) + 1) & vbCrLf})

                            Else
                                TermTxt.AppendText(vbCrLf + "Connect Request From " + _
                                                               ConFrom + " On port " + _
                                                               Str(e.HeaderBytes(0) + 1) & vbCrLf)

                            End If
                        End If
                        ' A caller on another port is dropped before any session flag is set.
                        AgwpePort1.AX25Disconnect(agwaddrfrom(0), MyCall, ConFrom)
                        Exit Sub
                    End If

                    ' Accepting a caller records its call as the session path and clears the
                    ' in-progress flag. Later D frames send to AgwConPath, and a d frame naming
                    ' this call ends the session.
                    Boaters.AgwConnectedFlag = True
                    Boaters.AgwConPath = ConFrom
                    Boaters.AgwConnectInProgress = False

                End If


                'outgoing connect established
                If InStr(mondataout, "*** CONNECTED With") <> Nothing Then
                    ' An outgoing connect has completed. The call is taken the same way as for
                    ' incoming connects, and for automatic modes the first hop of a node route is
                    ' sent.
                    Dim ConFrom As String
                    ConFrom = Nothing
                    Dim agwaddrfrom() As Byte

                    agwaddrfrom = e.HeaderBytes
                    Dim callwstr As Char() = {Chr(0), Chr(32), Chr(13), Chr(10), Chr(13)}


                    ConFrom = Mid(mondataout, InStrRev(mondataout, " ") + 1)
                    ConFrom = ConFrom.TrimEnd(callwstr)

                    Boaters.AgwConnectedFlag = True
                    Boaters.AgwConPath = ConFrom

                    Boaters.AgwConnectedFlag = True

                    Boaters.AgwConnectInProgress = False


                    ' Only automatic modes walk a node route; a manual connect just shows the
                    ' notice below.
                    If Boaters.Mode = Nothing Then

                    Else
                        ' JJBNumber tracks the route: 0 before any hop, 1 to 4 for the node just
                        ' requested, 11 once the final station has been requested, and 22 once
                        ' that station's banner has been seen. The node arrays are read from index
                        ' 1, so UBound is the node count. UBound 0 means there are no nodes and
                        ' the station itself is called.
                        If Boaters.JJBNumber = 0 Then

                            'connect to the first node or straight to the station
                            Dim JbAGWCmdTemp As String = Nothing

                            If Boaters.ConnectedToWhat = "BBS" And Boaters.BbsTypeConnect = "NODES" Then
                                ' Example with UBound 2: this sends "C " plus node 1 and sets
                                ' JJBNumber to 1. The next "CONNECTED TO" reply sends node 2 and
                                ' sets it to 2, and the reply after that sends "C " plus the
                                ' station and sets 11. A UBound above 4 matches no Case, so
                                ' nothing is sent.
                                Select Case UBound(Boaters.BbsNode)
                                    Case 0
                                        JbAGWCmdTemp = "C " + Boaters.MyBBS + Chr(13)
                                        Boaters.JJBNumber = 11
                                    Case 1, 2, 3, 4
                                        JbAGWCmdTemp = "C " + Boaters.BbsNode(1) + Chr(13)
                                        Boaters.JJBNumber = 1
                                End Select
                                ' Emptying the reply buffer means the next hop's "CONNECTED TO"
                                ' check only sees text that arrives after this command.
                                Boaters.AgwResponce = Nothing
                            End If

                            'WINLINK4.2 nodes
                            If Boaters.ConnectedToWhat = "WINLINK" And Boaters.WinTypeConnect = "NODES" Then
                                ' The Winlink route uses the same numbering as the BBS route, with
                                ' WinNode and MyWinLink.
                                Select Case UBound(Boaters.WinNode)
                                    Case 0
                                        JbAGWCmdTemp = "C " + Boaters.MyWinLink + Chr(13)
                                        Boaters.JJBNumber = 11
                                    Case 1, 2, 3, 4
                                        JbAGWCmdTemp = "C " + Boaters.WinNode(1) + Chr(13)
                                        Boaters.JJBNumber = 1
                                End Select
                                Boaters.AgwResponce = Nothing
                            End If

                            If Boaters.ConnectedToWhat = "GATEWAY" And Boaters.GateTypeConnect = "NODES" Then
                                ' The gateway route uses the same numbering, with GateNode and
                                ' MyGateWay.
                                Select Case UBound(Boaters.GateNode)
                                    Case 0
                                        JbAGWCmdTemp = "C " + Boaters.MyGateWay + Chr(13)
                                        Boaters.JJBNumber = 11
                                    Case 1, 2, 3, 4
                                        JbAGWCmdTemp = "C " + Boaters.GateNode(1) + Chr(13)
                                        Boaters.JJBNumber = 1
                                End Select
                                Boaters.AgwResponce = Nothing
                            End If

                            ' JbAGWCmdTemp stays Nothing when ConnectedToWhat and its connect-type
                            ' setting match none of the three route kinds. Then no command is sent
                            ' and JJBNumber stays 0.
                            If JbAGWCmdTemp <> Nothing Then

                                Dim JbSendDataBytes As Byte()
                                JbSendDataBytes = System.Text.Encoding.ASCII.GetBytes(JbAGWCmdTemp)
                                ' The hop command goes out as one CR-terminated line of data on
                                ' the open link to AgwConPath. It is not a new connect request
                                ' from this station.
                                AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Boaters.AgwConPath, JbSendDataBytes)

                            End If


                        End If


                    End If


                End If

                ' The connect notice itself is shown after the state changes above, for accepted
                ' incoming and for outgoing connects. Refused ones have already left through Exit
                ' Sub.
                If TermTxt.InvokeRequired Then
                    Dim d As New UpDateTermTxt(AddressOf UpDateTermTxtHandler)
                    TermTxt.Invoke(d, New Object() {mondataout})

                Else
                    TermTxt.AppendText(mondataout)

                End If

                'update Packet Log text field	

                If Me.PacketTextTxt.InvokeRequired Then
                    Dim d As New UpDatePacketTextTxt(AddressOf UpDatePacketTextTxtHandler)
                    PacketTextTxt.Invoke(d, New Object() {mondataout})

                Else
                    If Len(PacketTextTxt.Text) > 2000000000 Then PacketTextTxt.Text = ""
                    PacketTextTxt.AppendText(mondataout)

                End If

            Case "H"
                ' frame type H is the response to a request for heard stations

                Dim datastring As String
                Dim callfromstring As String
                Dim callfromstringper10 As String
                ' The text up to and including the first NUL is kept, and that NUL becomes a CRLF.
                ' Trim removes only spaces, so the CRLF stays at the end. With no NUL, InStr gives
                ' 0 and Mid returns an empty string.
                datastring = System.Text.Encoding.ASCII.GetString(e.DataBytes)

                callfromstring = Nothing
                callfromstringper10 = Nothing

                datastring = Mid(datastring, 1, InStr(datastring, vbNullChar))
                datastring = datastring.Replace(vbNullChar, vbCrLf)
                datastring = Trim(datastring)

                'entries with a comma at index 3 are not listed

                If datastring.IndexOf(",") = 3 Then


                Else

                    'call sign field left justified to 9 characters
                    callfromstring = Mid(datastring, 1, InStr(datastring, " ") - 1)
                    ' The call is the text before the first space, padded to nine characters so
                    ' the columns line up. Replace changes every occurrence of that call in the
                    ' entry. Example: "N0CALL" is six characters, so three more spaces are
                    ' inserted after it.
                    callfromstringper10 = callfromstring.PadRight(9)
                    datastring = datastring.Replace(callfromstring, callfromstringper10)


                    'update H (heard) text field	
                    If TermTxt.InvokeRequired Then
                        Dim d As New UpDateTermTxt(AddressOf UpDateTermTxtHandler)
                        ' Accepted heard entries go to the terminal and the packet log, but not to
                        ' the monitor pane.
                        TermTxt.Invoke(d, New Object() {datastring})
                    Else
                        TermTxt.AppendText(datastring)

                    End If

                    'update Packet Log text field	


                    If Me.PacketTextTxt.InvokeRequired Then
                        Dim d As New UpDatePacketTextTxt(AddressOf UpDatePacketTextTxtHandler)
                        PacketTextTxt.Invoke(d, New Object() {datastring})
                    Else
                        If Len(PacketTextTxt.Text) > 2000000000 Then PacketTextTxt.Text = ""
                        PacketTextTxt.AppendText(datastring)
                    End If


                End If

            Case "d"
                'frame type d is a disconnect
                Dim agwdataout As String
                Dim Removestr As String
                Dim replacestr As String

                Dim Conbyepath As String
                ' The disconnect text is decoded and has its line breaks normalized the same way
                ' as the other notices.
                agwdataout = System.Text.Encoding.ASCII.GetString(e.DataBytes)

                Removestr = vbCrLf + vbCrLf
                replacestr = vbCrLf
                Conbyepath = Nothing
                agwdataout = agwdataout.Replace(vbCr, vbCrLf)
                agwdataout = agwdataout.Replace(Removestr, replacestr)


                If InStr(agwdataout, "*** DISCONNECTED RETRYOUT With") <> Nothing Then
                    ' The retry-out notice is added to the reply buffer, where the READMAIL and
                    ' SENDMAIL scripts of the D branch look for it. The connect attempt then no
                    ' longer counts as in progress.
                    Boaters.AgwResponce = Boaters.AgwResponce + "*** DISCONNECTED RETRYOUT With" + vbCrLf
                    Boaters.AgwConnectInProgress = False
                End If

                ' Only a disconnect naming the session's station ends the session. For a path such
                ' as "N0CALL,RELAY", only the part before the first comma is matched, and the
                ' match ignores case.
                If Boaters.AgwConPath <> Nothing Then
                    If InStr(Boaters.AgwConPath, ",") <> Nothing Then
                        Conbyepath = Mid(Boaters.AgwConPath, 1, InStr(Boaters.AgwConPath, ",") - 1)
                    Else
                        Conbyepath = Boaters.AgwConPath
                    End If

                    ' A disconnect notice for any other station is neither shown nor acted on, and
                    ' the session state stays as it is.
                    If InStr(agwdataout.ToUpper, Conbyepath.ToUpper) <> Nothing Then

                        If Me.TermTxt.InvokeRequired Then
                            Dim d As New UpDateTermTxt(AddressOf UpDateTermTxtHandler)
                            ' The notice is shown and logged here before the state is cleared.
                            TermTxt.Invoke(d, New Object() {agwdataout})
                        Else
                            TermTxt.AppendText(agwdataout)
                        End If


                        If Me.PacketTextTxt.InvokeRequired Then
                            Dim d As New UpDatePacketTextTxt(AddressOf UpDatePacketTextTxtHandler)
                            PacketTextTxt.Invoke(d, New Object() {agwdataout})

                        Else
                            If Len(PacketTextTxt.Text) > 2000000000 Then PacketTextTxt.Text = ""
                            PacketTextTxt.AppendText(agwdataout)
                        End If

                        ' With Mode cleared, the D handler runs no mail step and sends nothing. A
                        ' gateway capture cut off by the drop is closed, and the next session
                        ' starts at its first step.
                        Boaters.AgwConnectedFlag = False
                        Boaters.AgwConPath = Nothing
                        Boaters.AgwResponce = Nothing
                        Boaters.Mode = Nothing
                        If MyFileWriter IsNot Nothing Then MyFileWriter.Close()
                        MailStep = 0

                        ' MOVE REMAINING BMF OUTBOX FILES TO SEND AGAIN ON NEXT CONNECT
                        Dim MoveRemainingOutBoxFiles As String
                        ' Each outbox file gets the .bmf extension again in place of its own. The
                        ' next send looks for *.bmf, so it picks these files up. A file already
                        ' named .bmf is left as it is.
                        For Each MoveRemainingOutBoxFiles In Directory.GetFiles(Boaters.DataDirPath & "\outbox\")
                            If Not MoveRemainingOutBoxFiles.EndsWith(".bmf") Then Rename(MoveRemainingOutBoxFiles, Path.ChangeExtension(MoveRemainingOutBoxFiles, ".bmf"))

                        Next

                    End If


                End If


            Case "D"
                'frame type D is incoming connected response data

                Dim agwdataout As String
                Dim Removestr As String
                Dim replacestr As String
                Dim strtx As String

                ' D frames carry the live session's replies. Each frame's text is appended to
                ' AgwResponce, and the steps below read that growing buffer. Each step fires when
                ' the prompt it waits for is present, sends the next command, then empties or
                ' replaces the buffer so the same prompt cannot trigger it twice.
                agwdataout = System.Text.Encoding.ASCII.GetString(e.DataBytes)
                Removestr = vbCrLf + vbCrLf
                replacestr = vbCrLf
                ' KiloCounter and KByteCounter serve below as a line index and an entry count
                ' while Winlink listings and messages are parsed.
                Dim KiloCounter As Long
                Dim KByteCounter As Long
                Dim ConByePath As String
                Dim NMMailfileTo As String
                ConByePath = Nothing
                NMMailfileTo = Nothing
                KiloCounter = 0
                KByteCounter = 0

                ' The Conbyepath used by the mode scripts is this same local, since VB names
                ' ignore case. It holds AgwConPath only while a mode is set, and a Mode of ""
                ' counts as unset.
                If Boaters.Mode <> Nothing Then
                    ConByePath = Boaters.AgwConPath
                End If

                ' Only bare CRs become CRLFs here. Doubled line breaks are kept as they arrived,
                ' unlike in the notice branches.
                agwdataout = agwdataout.Replace(vbCr, vbCrLf)
                Boaters.AgwResponce = Boaters.AgwResponce + agwdataout

                ' The raw reply is shown before any script step runs, so the terminal shows each
                ' prompt before the command it triggers.
                If Me.TermTxt.InvokeRequired Then
                    Dim d As New UpDateTermTxt(AddressOf UpDateTermTxtHandler)
                    TermTxt.Invoke(d, New Object() {agwdataout})
                Else
                    TermTxt.AppendText(agwdataout)

                End If

                'update Packet Log text field	

                If Me.PacketTextTxt.InvokeRequired Then
                    Dim d As New UpDatePacketTextTxt(AddressOf UpDatePacketTextTxtHandler)
                    PacketTextTxt.Invoke(d, New Object() {agwdataout})

                Else
                    If Len(PacketTextTxt.Text) > 2000000000 Then PacketTextTxt.Text = ""
                    PacketTextTxt.AppendText(agwdataout)

                End If


                ' CONNECT TO NODE NO.2 OR TO THE STATION
                If InStr(UCase(Boaters.AgwResponce), "CONNECTED TO") And Boaters.JJBNumber = 1 Then
                    Dim JBNodeCmd As String = Nothing

                    ' At hop 1 the Case values are one higher than at hop 0. UBound 1 means the
                    ' only node has been reached and the station is called next; 2 to 4 go on to
                    ' node 2.
                    If Boaters.ConnectedToWhat = "BBS" And Boaters.BbsTypeConnect = "NODES" Then
                        Select Case UBound(Boaters.BbsNode)
                            Case 1
                                JBNodeCmd = "C " + Boaters.MyBBS + Chr(13)
                                Boaters.JJBNumber = 11
                            Case 2, 3, 4
                                JBNodeCmd = "C " + Boaters.BbsNode(2) + Chr(13)
                                Boaters.JJBNumber = 2
                        End Select
                        Boaters.AgwResponce = Nothing
                    End If

                    'WINLINK4.2 nodes
                    If Boaters.ConnectedToWhat = "WINLINK" And Boaters.WinTypeConnect = "NODES" Then
                        Select Case UBound(Boaters.WinNode)
                            Case 1
                                JBNodeCmd = "C " + Boaters.MyWinLink + Chr(13)
                                Boaters.JJBNumber = 11
                            Case 2, 3, 4
                                JBNodeCmd = "C " + Boaters.WinNode(2) + Chr(13)
                                Boaters.JJBNumber = 2
                        End Select
                        Boaters.AgwResponce = Nothing
                    End If

                    If Boaters.ConnectedToWhat = "GATEWAY" And Boaters.GateTypeConnect = "NODES" Then
                        Select Case UBound(Boaters.GateNode)
                            Case 1
                                JBNodeCmd = "C " + Boaters.MyGateWay + Chr(13)
                                Boaters.JJBNumber = 11
                            Case 2, 3, 4
                                JBNodeCmd = "C " + Boaters.GateNode(2) + Chr(13)
                                Boaters.JJBNumber = 2
                        End Select
                        Boaters.AgwResponce = Nothing
                    End If

                    If JBNodeCmd <> Nothing Then

                        Dim JbSendDataBytes As Byte()
                        JbSendDataBytes = System.Text.Encoding.ASCII.GetBytes(JBNodeCmd)
                        ' Like the first hop, this goes out as data on the existing link, with
                        ' Boaters.AgwConPath still naming the first station connected to.
                        AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Boaters.AgwConPath, JbSendDataBytes)

                    End If

                End If


                ' CONNECT TO NODE NO.3 OR TO THE STATION
                If InStr(UCase(Boaters.AgwResponce), "CONNECTED TO") And Boaters.JJBNumber = 2 Then

                    Dim JBNodeCmd As String = Nothing

                    If Boaters.ConnectedToWhat = "BBS" And Boaters.BbsTypeConnect = "NODES" Then
                        Select Case UBound(Boaters.BbsNode)
                            Case 2
                                JBNodeCmd = "C " + Boaters.MyBBS + Chr(13)
                                Boaters.JJBNumber = 11
                            Case 3, 4
                                JBNodeCmd = "C " + Boaters.BbsNode(3) + Chr(13)
                                Boaters.JJBNumber = 3
                        End Select
                        Boaters.AgwResponce = Nothing
                    End If

                    'WINLINK4.2 nodes
                    If Boaters.ConnectedToWhat = "WINLINK" And Boaters.WinTypeConnect = "NODES" Then
                        Select Case UBound(Boaters.WinNode)
                            Case 2
                                JBNodeCmd = "C " + Boaters.MyWinLink + Chr(13)
                                Boaters.JJBNumber = 11
                            Case 3, 4
                                JBNodeCmd = "C " + Boaters.WinNode(3) + Chr(13)
                                Boaters.JJBNumber = 3
                        End Select
                        Boaters.AgwResponce = Nothing
                    End If

                    If Boaters.ConnectedToWhat = "GATEWAY" And Boaters.GateTypeConnect = "NODES" Then
                        Select Case UBound(Boaters.GateNode)
                            Case 2
                                JBNodeCmd = "C " + Boaters.MyGateWay + Chr(13)
                                Boaters.JJBNumber = 11
                            Case 3, 4
                                JBNodeCmd = "C " + Boaters.GateNode(3) + Chr(13)
                                Boaters.JJBNumber = 3
                        End Select
                        Boaters.AgwResponce = Nothing
                    End If

                    If JBNodeCmd <> Nothing Then

                        Dim JbSendDataBytes As Byte()
                        JbSendDataBytes = System.Text.Encoding.ASCII.GetBytes(JBNodeCmd)
                        AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Boaters.AgwConPath, JbSendDataBytes)

                    End If



                End If

                ' CONNECT TO NODE NO.4 OR TO THE STATION
                If InStr(UCase(Boaters.AgwResponce), "CONNECTED TO") And Boaters.JJBNumber = 3 Then

                    Dim JBNodeCmd As String = Nothing

                    If Boaters.ConnectedToWhat = "BBS" And Boaters.BbsTypeConnect = "NODES" Then
                        Select Case UBound(Boaters.BbsNode)
                            Case 3
                                JBNodeCmd = "C " + Boaters.MyBBS + Chr(13)
                                Boaters.JJBNumber = 11
                            Case 4
                                JBNodeCmd = "C " + Boaters.BbsNode(4) + Chr(13)
                                Boaters.JJBNumber = 4
                        End Select
                        Boaters.AgwResponce = Nothing
                    End If

                    'WINLINK4.2 nodes
                    If Boaters.ConnectedToWhat = "WINLINK" And Boaters.WinTypeConnect = "NODES" Then
                        Select Case UBound(Boaters.WinNode)
                            Case 3
                                JBNodeCmd = "C " + Boaters.MyWinLink + Chr(13)
                                Boaters.JJBNumber = 11
                            Case 4
                                JBNodeCmd = "C " + Boaters.WinNode(4) + Chr(13)
                                Boaters.JJBNumber = 4
                        End Select
                        Boaters.AgwResponce = Nothing
                    End If

                    If Boaters.ConnectedToWhat = "GATEWAY" And Boaters.GateTypeConnect = "NODES" Then
                        Select Case UBound(Boaters.GateNode)
                            Case 3
                                JBNodeCmd = "C " + Boaters.MyGateWay + Chr(13)
                                Boaters.JJBNumber = 11
                            Case 4
                                JBNodeCmd = "C " + Boaters.GateNode(4) + Chr(13)
                                Boaters.JJBNumber = 4
                        End Select
                        Boaters.AgwResponce = Nothing
                    End If

                    If JBNodeCmd <> Nothing Then

                        Dim JbSendDataBytes As Byte()
                        JbSendDataBytes = System.Text.Encoding.ASCII.GetBytes(JBNodeCmd)
                        AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Boaters.AgwConPath, JbSendDataBytes)

                    End If


                End If

                ' No node comes after node 4, so the station is called whatever UBound is.
                If InStr(UCase(Boaters.AgwResponce), "CONNECTED TO") And Boaters.JJBNumber = 4 Then
                    ' LAST NODE REACHED, CONNECT TO THE STATION

                    Dim JBNodeCmd As String = Nothing

                    If Boaters.ConnectedToWhat = "BBS" And Boaters.BbsTypeConnect = "NODES" Then
                        JBNodeCmd = "C " + Boaters.MyBBS + Chr(13)
                        Boaters.JJBNumber = 11
                        Boaters.AgwResponce = Nothing
                    End If

                    'WINLINK4.2 nodes
                    If Boaters.ConnectedToWhat = "WINLINK" And Boaters.WinTypeConnect = "NODES" Then
                        JBNodeCmd = "C " + Boaters.MyWinLink + Chr(13)
                        Boaters.JJBNumber = 11
                        Boaters.AgwResponce = Nothing
                    End If

                    If Boaters.ConnectedToWhat = "GATEWAY" And Boaters.GateTypeConnect = "NODES" Then
                        JBNodeCmd = "C " + Boaters.MyGateWay + Chr(13)
                        Boaters.JJBNumber = 11
                        Boaters.AgwResponce = Nothing
                    End If

                    If JBNodeCmd <> Nothing Then

                        Dim JbSendDataBytes As Byte()
                        JbSendDataBytes = System.Text.Encoding.ASCII.GetBytes(JBNodeCmd)
                        AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Boaters.AgwConPath, JbSendDataBytes)

                    End If


                End If

                ' Once the station has been requested, the first "[" in the buffer marks its
                ' banner. The buffer is trimmed to start there, and JJBNumber becomes 22 so this
                ' runs once. Example: "Connected to N0CALL" CRLF "[ABC-1.0]" becomes "[ABC-1.0]".
                If Boaters.JJBNumber = 11 And InStr(Boaters.AgwResponce, "[") Then
                    Boaters.JJBNumber = 22
                    Boaters.AgwResponce = Mid(Boaters.AgwResponce, InStr(Boaters.AgwResponce, "["))
                End If


                ' Mode selects the session script. Each case is a small state machine driven by
                ' MailStep and by prompt text in AgwResponce. None of them waits: each step runs
                ' in the call that delivers the text it needs.
                Select Case Boaters.Mode

                    Case "READMAIL"

                        ' A retry-out anywhere in the upper-cased buffer ends the read session. An
                        ' open file number is closed; FileNum 0 means no file is open.
                        If InStr(UCase(Boaters.AgwResponce), "*** DISCONNECTED RETRYOUT WITH") <> Nothing Then

                            Boaters.AgwResponce = Nothing
                            Boaters.Mode = Nothing

                            If FileNum <> 0 Then
                                FileClose(FileNum)
                                Exit Sub
                            End If

                        Else

                            ' The BBS steps run only while the upper-cased buffer holds
                            ' GLBbsIdTxt, so that setting only matches if it is written in upper
                            ' case. Each step below resets the buffer to GLBbsIdTxt after sending,
                            ' which keeps this test true for the replies that follow.
                            If InStr(UCase(Boaters.AgwResponce), Boaters.GLBbsIdTxt) <> Nothing Then

                                ' BBS prompt first seen: list my messages
                                If InStr(Boaters.AgwResponce, Boaters.GLBbsPromptTxt) <> Nothing And Boaters.JBOnlyOnceFlag = True Then
                                    ' This is the first prompt after login. JBOnlyOnceFlag makes
                                    ' it the only time the list command is sent. GLSetBBS records
                                    ' that the BBS script is running, and SENDMAIL later uses it
                                    ' to pick the BBS prompts.
                                    GLSetBBS = Boaters.GLBbsIdTxt
                                    Boaters.JBOnlyOnceFlag = False

                                    Dim JbSendDataBytes As Byte()
                                    JbSendDataBytes = System.Text.Encoding.ASCII.GetBytes(Boaters.GLListMineTxt + vbCr)
                                    AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, JbSendDataBytes)

                                    ' Resetting the buffer to the id alone drops the prompt, so
                                    ' the next checks wait for the prompt that follows the
                                    ' listing. The exception is when GLBbsIdTxt itself holds the
                                    ' prompt text.
                                    Boaters.AgwResponce = Boaters.GLBbsIdTxt

                                End If

                                ' no messages listed: send mail or disconnect
                                If InStr(Boaters.AgwResponce, Boaters.GLBbsPromptTxt) <> Nothing And _
                                        InStr(Boaters.AgwResponce, Boaters.GLMsgNumTxt) = 0 And _
                                            Boaters.BbsRMStr <> Boaters.GLReadMsgTxt Then

                                    ' Dir returns the name of the first matching outbox file, or
                                    ' "" when there is none. The pattern has the case the files are
                                    ' written in, since Mono matches case. OutboxMsgName keeps that
                                    ' name for the send steps.
                                    OutboxMsgName = Dir(Boaters.DataDirPath & "\outbox\" & "*.bmf")
                                    ' With nothing to read and nothing to send, the BBS disconnect
                                    ' text is shown and sent. A ShoreCallSign holding "/" selects
                                    ' DisConNode, so the route's nodes are disconnected one prompt
                                    ' at a time. Otherwise Mode becomes "" and no script runs
                                    ' after this.
                                    If OutboxMsgName = "" Then

                                        If TermTxt.InvokeRequired Then
                                            ' Short status texts go through UpDateTermTxtMsgHand
                                            ' when this runs off the UI thread. On the direct path
                                            ' the CRLFs around the text are added here.
                                            Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                            TermTxt.Invoke(d, New Object() {"No Messages"})
                                        Else
                                            TermTxt.AppendText(vbCrLf & "No Messages" & vbCrLf)

                                        End If

                                        If TermTxt.InvokeRequired Then
                                            Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                            TermTxt.Invoke(d, New Object() {Boaters.GLBbsdisTxt})
                                        Else
                                            TermTxt.AppendText(Boaters.GLBbsdisTxt)

                                        End If

                                        If InStr(ShoreCallSign, "/") <> Nothing Then
                                            Boaters.Mode = "DisConNode"
                                        Else

                                            Boaters.Mode = ""

                                        End If

                                        ' The buffer is emptied before the disconnect command goes
                                        ' out, so DisConNode only matches prompts that arrive
                                        ' after it.
                                        Boaters.AgwResponce = ""

                                        Dim JbSendDataBytes As Byte()

                                        JbSendDataBytes = System.Text.Encoding.ASCII.GetBytes(Boaters.GLBbsdisTxt + vbCr)
                                        AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, JbSendDataBytes)


                                        Exit Sub


                                    End If

                                    ' There is outgoing mail, so MailStep goes back to 0, the
                                    ' subject step, and Recsendmail is called with "SENDMAIL".
                                    MailStep = 0
                                    Boaters.AgwResponce = ""
                                    Recsendmail("SENDMAIL")
                                    Exit Sub
                                End If

                                ' Boaters.GLMsgNumTxt condition if reading message text then Type R
                                '
                                If InStr(Boaters.AgwResponce, Boaters.GLBbsPromptTxt) <> Nothing _
                                        And InStr(Boaters.AgwResponce, Boaters.GLMsgNumTxt) <> Nothing _
                                            And Boaters.BbsRMStr <> Boaters.GLReadMsgTxt Then


                                    ' Messages were listed (GLMsgNumTxt was seen), so the read
                                    ' command is shown and sent once. BbsRMStr remembers it, which
                                    ' stops this block from repeating and enables the kill block
                                    ' below.
                                    If TermTxt.InvokeRequired Then
                                        Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                        TermTxt.Invoke(d, New Object() {Boaters.GLReadMsgTxt})
                                    Else
                                        TermTxt.AppendText(Boaters.GLReadMsgTxt)

                                    End If

                                    Boaters.BbsRMStr = Boaters.GLReadMsgTxt

                                    ' The buffer restarts with the id and a line break, and the
                                    ' message text collects after it. The parse below skips that
                                    ' first line by starting at line index 1.
                                    Boaters.AgwResponce = Boaters.GLBbsIdTxt + vbCrLf

                                    Dim JbSendDataBytes As Byte()
                                    JbSendDataBytes = System.Text.Encoding.ASCII.GetBytes(Boaters.GLReadMsgTxt + vbCr)
                                    AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, JbSendDataBytes)


                                End If

                                ' Boaters.GLMsgNumTxt condition if Message has Been downloaded And Boaters.GLReadMsgTxt Then
                                ' Type K
                                If InStr(Boaters.AgwResponce, Boaters.GLBbsPromptTxt) <> Nothing _
                                    And Boaters.BbsRMStr = Boaters.GLReadMsgTxt _
                                        And Boaters.BbsKMStr <> Boaters.GLRemMyMsgTxt Then

                                    ' The downloaded text is split at each line holding
                                    ' GLEndOFMsgTxt, and each piece becomes one inbox file. The
                                    ' two TextBoxes are never shown; they only split text into
                                    ' lines and are disposed after the loop.
                                    Dim SigDataStrNanmd As String = Nothing
                                    Dim SigDataStrGrid As String = Nothing
                                    Dim SigDataStrNomi As String = Nothing
                                    Dim SigDataStrSped As String = Nothing

                                    Dim JbDataLinesCount As Long
                                    Dim JbDataLinesTotal As Long
                                    Dim JbDataLinesStart As Long

                                    Dim win1tbRead As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox
                                    Dim wtbData As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox

                                    wtbData.Text = Boaters.AgwResponce

                                    JbDataLinesTotal = 0
                                    JbDataLinesStart = 1

Redo1b:                             ' LOOP while the data holds another end of message text

                                    ' wtbLine is a form-level flag: Nothing means save this piece,
                                    ' and "NG" means skip it. It is reset for each piece.
                                    wtbLine = Nothing
                                    SigDataStrNanmd = Nothing
                                    SigDataStrGrid = Nothing
                                    SigDataStrNomi = Nothing
                                    SigDataStrSped = Nothing
                                    win1tbRead.Text = Nothing


                                    ' Lines are copied until one holds the end marker. If none
                                    ' does, the piece runs to the last line.
                                    For JbDataLinesTotal = JbDataLinesStart To wtbData.Lines.Length - 1

                                        If InStr(wtbData.Lines(JbDataLinesTotal), Boaters.GLEndOFMsgTxt) <> Nothing Then
                                            Exit For
                                        Else
                                            win1tbRead.AppendText(wtbData.Lines(JbDataLinesTotal) + vbCrLf)
                                        End If

                                    Next

                                    ' The working text is cut to begin one character after the
                                    ' marker. Example: a 3-character marker found at position 50
                                    ' gives Mid from 54, so the character at 53, just after the
                                    ' marker, is dropped as well.
                                    wtbData.Text = Mid(wtbData.Text, InStr(wtbData.Text, Boaters.GLEndOFMsgTxt) _
                                                  + Boaters.GLEndOFMsgTxt.Length + 1)


                                    ' A message already holding "BelvaRo" is kept from that word
                                    ' on, with an "SP " line put in front. Other messages get a
                                    ' header built from their From, To and Subject lines.
                                    If InStr(win1tbRead.Text, "BelvaRo") <> Nothing Then

                                        NMMailfileTo = Mid(win1tbRead.Text, InStr(win1tbRead.Text, "BelvaRo"))
                                        NMMailfileTo = "SP" + " " + vbCrLf + NMMailfileTo


                                    Else

                                        For JbDataLinesCount = 0 To win1tbRead.Lines.Length - 1

                                            ' Header lines are found by prefix. A line starting
                                            ' with GLFromTxt, GLToTxt or GLSubjectTxt is rewritten
                                            ' as "From:", "To:" or "Subject:" followed by the rest
                                            ' of that line. Example: with GLFromTxt set to "Fm: ",
                                            ' the line "Fm: N0CALL" becomes "From:N0CALL", with no
                                            ' space added.
                                            If Mid(win1tbRead.Lines(JbDataLinesCount), 1, Len(Boaters.GLFromTxt)) = Boaters.GLFromTxt Then

                                                SigDataStrNanmd = "From" + ":" + Mid(win1tbRead.Lines(JbDataLinesCount), Len(Boaters.GLFromTxt) + 1)

                                            End If

                                            If Mid(win1tbRead.Lines(JbDataLinesCount), 1, Len(Boaters.GLToTxt)) = Boaters.GLToTxt Then

                                                SigDataStrNomi = "To" + ":" + Mid(win1tbRead.Lines(JbDataLinesCount), Len(Boaters.GLToTxt) + 1)

                                            End If


                                            If Mid(win1tbRead.Lines(JbDataLinesCount), 1, Len(Boaters.GLSubjectTxt)) = Boaters.GLSubjectTxt Then
                                                SigDataStrSped = "Subject" + ":" + Mid(win1tbRead.Lines(JbDataLinesCount), Len(Boaters.GLSubjectTxt) + 1)
                                            End If

                                            ' The scan stops as soon as all three headers are
                                            ' found. A missing To or Subject is filled with a
                                            ' placeholder below.
                                            If SigDataStrNanmd <> Nothing And SigDataStrNomi <> Nothing And _
                                                    SigDataStrSped <> Nothing Then
                                                Exit For
                                            End If

                                        Next

                                        ' After Exit For, the counter stays on the line where the
                                        ' last header was found; after a full pass it is one past
                                        ' the last line. So this check rejects only a piece whose
                                        ' headers end on its very last line, which leaves no body.
                                        ' A piece with no From line is skipped.
                                        If SigDataStrNanmd <> Nothing And _
                                                JbDataLinesCount <> win1tbRead.Lines.Length - 1 Then

                                            NMMailfileTo = SigDataStrNanmd + vbCrLf

                                            ' The Date header comes from GetSendDate, not from the
                                            ' message.
                                            SigDataStrGrid = GetSendDate()
                                            NMMailfileTo = NMMailfileTo + "Date: " + SigDataStrGrid + vbCrLf

                                            If SigDataStrNomi = Nothing Then
                                                NMMailfileTo = NMMailfileTo + "To: No To" + vbCrLf

                                            Else
                                                NMMailfileTo = NMMailfileTo + SigDataStrNomi + vbCrLf
                                            End If

                                            If SigDataStrSped = Nothing Then
                                                NMMailfileTo = NMMailfileTo + "Subject: No Subject" + vbCrLf

                                            Else
                                                NMMailfileTo = NMMailfileTo + SigDataStrSped + vbCrLf

                                            End If

                                            ' A blank line separates the built header from the
                                            ' body.
                                            NMMailfileTo = NMMailfileTo + vbCrLf

                                            Dim NewWin1tbReadnext As String = Nothing
                                            ' FIND FIRST FULL LINE OF TEXT AND READ FROM THERE

                                            Do
                                                JbDataLinesCount = JbDataLinesCount + 1

                                                If JbDataLinesCount >= win1tbRead.Lines.Length - 1 Then
                                                    wtbLine = "NG"
                                                    Exit Do
                                                End If
                                                NewWin1tbReadnext = win1tbRead.Lines(JbDataLinesCount)
                                            Loop While Len(NewWin1tbReadnext) <= 0

                                            ' The body runs from the first place in the piece
                                            ' where that line's text occurs to the end of the
                                            ' piece.
                                            NMMailfileTo = NMMailfileTo + Mid(win1tbRead.Text, InStr(win1tbRead.Text, NewWin1tbReadnext))

                                            ' REPLACE BBSID LINE OF MESSAGE HEADER WITH BelvaRo
                                            NMMailfileTo = "SP" + " " + vbCrLf + "BelvaRo" + vbCrLf + NMMailfileTo


                                        Else


                                            wtbLine = "NG"

                                        End If

                                    End If


                                    ' JbFileName is incremented before use, so files get
                                    ' consecutive numbers: with JbFileName at 41, this piece goes
                                    ' to inbox\42.bmf. FreeFile gives an unused file number, and
                                    ' PrintLine ends the file with a line break.
                                    If wtbLine = Nothing Then

                                        JbFileName = JbFileName + 1

                                        'BBS  BMF FILE
                                        FileNum = FreeFile()

                                        FileOpen(FileNum, DataDirPath & "\inbox\" & JbFileName & ".bmf", OpenMode.Output)

                                        PrintLine(FileNum, NMMailfileTo)

                                        FileClose(FileNum)
                                        ' END BBS BMF FILE
                                    End If

                                    NMMailfileTo = ""
                                    JbDataLinesStart = 0
                                    ' The loop repeats while the remaining text still holds
                                    ' another end marker, so each message in one download gets its
                                    ' own file.
                                    If InStr(wtbData.Text, Boaters.GLEndOFMsgTxt) <> Nothing Then
                                        GoTo Redo1b
                                    End If

                                    ' Setting FileNum back to 0 stops the retry-out check from
                                    ' closing a file that is already closed.
                                    FileNum = Nothing

                                    win1tbRead.Text = ""

                                    win1tbRead.Dispose()
                                    wtbData.Dispose()

                                    ' Type K()/ Type KM 
                                    NMMailfileTo = ""

                                    If TermTxt.InvokeRequired Then
                                        Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                        TermTxt.Invoke(d, New Object() {Boaters.GLRemMyMsgTxt})
                                    Else
                                        TermTxt.AppendText(Boaters.GLRemMyMsgTxt)


                                    End If

                                    ' BbsKMStr records that the kill command went out. The next
                                    ' prompt then takes the branch below instead of reading again.
                                    Boaters.BbsKMStr = Boaters.GLRemMyMsgTxt

                                    ' As after the read command, the buffer restarts with the id
                                    ' so that only the next prompt can move the script on.
                                    Boaters.AgwResponce = Boaters.GLBbsIdTxt + vbCrLf

                                    Dim JbSendDataBytes As Byte()
                                    JbSendDataBytes = System.Text.Encoding.ASCII.GetBytes(Boaters.GLRemMyMsgTxt + vbCr)
                                    AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, JbSendDataBytes)

                                End If


                                ' Boaters.GLRemMyMsgTxt condition if Message has Been downloaded
                                ' IF ALL MESSAGES THEN DISCONNECT

                                If InStr(Boaters.AgwResponce, Boaters.GLBbsPromptTxt) <> Nothing _
                                And Boaters.BbsKMStr = Boaters.GLRemMyMsgTxt Then
                                    ' After the kill, the next prompt ends reading. With an empty
                                    ' outbox the session closes with GLBbsdisTxt and SortEmail
                                    ' runs. Otherwise the send script starts with Mode cleared.
                                    OutboxMsgName = Dir(Boaters.DataDirPath & "\outbox\" & "*.bmf")
                                    If OutboxMsgName = "" Then

                                        If InStr(ShoreCallSign, "/") <> Nothing Then
                                            Boaters.Mode = "DisConNode"
                                        Else

                                            Boaters.Mode = ""

                                        End If

                                        Boaters.AgwResponce = Nothing
                                        MailStep = 0

                                        If TermTxt.InvokeRequired Then
                                            Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                            TermTxt.Invoke(d, New Object() {"No More Messages"})
                                        Else
                                            TermTxt.AppendText(vbCrLf & "No More Messages" & vbCrLf)

                                        End If

                                        If TermTxt.InvokeRequired Then
                                            Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                            TermTxt.Invoke(d, New Object() {Boaters.GLBbsdisTxt})
                                        Else
                                            TermTxt.AppendText(GLBbsdisTxt)

                                        End If

                                        Dim JbSendDataBytes As Byte()
                                        JbSendDataBytes = System.Text.Encoding.ASCII.GetBytes(Boaters.GLBbsdisTxt + vbCr)
                                        AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, JbSendDataBytes)

                                        ' SortEmail runs only after messages were downloaded and
                                        ' the outbox is empty. The no-messages exits skip it.
                                        SortEmail()

                                        Exit Sub

                                    End If

                                    Boaters.AgwResponce = Nothing
                                    Boaters.Mode = Nothing
                                    MailStep = 0
                                    OutboxMsgName = Nothing
                                    Recsendmail("SENDMAIL")
                                    Exit Sub

                                End If


                            End If


                            ' WINLINK2000 LOOP


                            If InStr(UCase(Boaters.AgwResponce), "[WL2K") <> Nothing Then

                                ' The Winlink script runs while "[WL2K", in any case, is in the
                                ' buffer, and its steps reset the buffer to that text so this test
                                ' stays true. At the first MyWinLink prompt, JBOnlyOnceFlag makes
                                ' this run once. If the "via" text is present, messages are listed
                                ' with LM; if not, the session closes with "B".
                                If InStr(Boaters.AgwResponce, Boaters.MyWinLink & " >") <> Nothing And _
                                                 Boaters.JBOnlyOnceFlag = True Then

                                    If InStr(Boaters.AgwResponce, "via " + Boaters.MyWinLink) <> Nothing Then
                                        ' GLSetBBS holds "via " plus MyWinLink, the text the later
                                        ' steps look for to know that a reply is complete.
                                        GLSetBBS = "via " + Boaters.MyWinLink
                                        Boaters.JBOnlyOnceFlag = False

                                        Boaters.AgwResponce = "[WL2K" + vbCrLf
                                        ' In this script, MailStep 0 waits for the pending list, 1
                                        ' reads messages one at a time, 2 means KM has been sent,
                                        ' and 3 means reading is finished.
                                        MailStep = 0
                                        Dim JbSendDataBytes6 As Byte()
                                        JbSendDataBytes6 = System.Text.Encoding.ASCII.GetBytes("LM" + vbCr)
                                        AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, JbSendDataBytes6)

                                    Else
                                        If TermTxt.InvokeRequired Then
                                            Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                            TermTxt.Invoke(d, New Object() {"B"})
                                        Else
                                            TermTxt.AppendText("B")

                                        End If


                                        ' As in the BBS script, a "/" in ShoreCallSign leaves the
                                        ' route's nodes to DisConNode.
                                        If InStr(ShoreCallSign, "/") <> Nothing Then
                                            Boaters.Mode = "DisConNode"
                                        Else

                                            Boaters.Mode = ""

                                        End If

                                        Boaters.AgwResponce = ""
                                        GLSetBBS = Nothing
                                        Dim JbSendDataBytes1 As Byte()
                                        JbSendDataBytes1 = System.Text.Encoding.ASCII.GetBytes("B" + vbCr)
                                        AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, JbSendDataBytes1)
                                        Exit Sub
                                    End If
                                End If


                                ' disconnect if no messages

                                If GLSetBBS <> Nothing Then

                                    If InStr(Boaters.AgwResponce, GLSetBBS) <> Nothing _
                                         And InStr(Boaters.AgwResponce, "No messages pending...") <> Nothing Then

                                        ' Nothing is pending at the Winlink station. With an empty
                                        ' outbox the session closes with "B"; otherwise the send
                                        ' script starts.
                                        OutboxMsgName = Dir(Boaters.DataDirPath & "\outbox\" & "*.bmf")

                                        If OutboxMsgName = "" Then

                                            If TermTxt.InvokeRequired Then
                                                Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                                TermTxt.Invoke(d, New Object() {"No Messages"})
                                            Else
                                                TermTxt.AppendText(vbCrLf & "No Messages" & vbCrLf)

                                            End If

                                            If TermTxt.InvokeRequired Then
                                                Dim d As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                                TermTxt.Invoke(d, New Object() {"B"})
                                            Else
                                                TermTxt.AppendText("B")

                                            End If

                                            If InStr(ShoreCallSign, "/") <> Nothing Then
                                                Boaters.Mode = "DisConNode"
                                            Else

                                                Boaters.Mode = ""

                                            End If

                                            Boaters.AgwResponce = ""
                                            GLSetBBS = Nothing
                                            Dim JbSendDataBytes1 As Byte()
                                            JbSendDataBytes1 = System.Text.Encoding.ASCII.GetBytes("B" + vbCr)
                                            AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, JbSendDataBytes1)
                                            Exit Sub
                                        Else

                                            MailStep = 0
                                            Boaters.AgwResponce = Nothing
                                            GLSetBBS = Nothing
                                            Recsendmail("SENDMAIL")
                                            Exit Sub

                                        End If

                                    End If
                                End If


                                If GLSetBBS <> Nothing Then

                                    ' read the list of pending messages and request the first one
                                    If InStr(Boaters.AgwResponce, GLSetBBS) <> Nothing And MailStep = 0 Then

                                        ' The pending list arrives as the lines between the
                                        ' buffer's first line and the prompt line holding
                                        ' GLSetBBS. Blank lines are dropped first so that each
                                        ' remaining line is one entry.
                                        Dim NewTermTextbox As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox
                                        NewTermTextbox.Visible = False
                                        NewTermTextbox.Multiline = True
                                        NewTermTextbox.MaxLength = 0
                                        NewTermTextbox.WordWrap = False


                                        Dim NewTermTextboxdata As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox
                                        NewTermTextboxdata.Visible = False
                                        NewTermTextboxdata.Multiline = True
                                        NewTermTextboxdata.MaxLength = 0
                                        NewTermTextboxdata.WordWrap = False
                                        NewTermTextboxdata.Text = Boaters.AgwResponce

                                        For KiloCounter = 0 To NewTermTextboxdata.Lines.Length - 1
                                            If Len(NewTermTextboxdata.Lines(KiloCounter)) <> 0 Then
                                                NewTermTextbox.AppendText(NewTermTextboxdata.Lines(KiloCounter) + vbCrLf)
                                            End If


                                        Next

                                        NewTermTextboxdata.Dispose()

                                        ' Ids are stored from index 1, and index 0 stays unused.
                                        MsgIndex = 1

                                        For KiloCounter = 1 To NewTermTextbox.Lines.Length - 1
                                            If InStr((NewTermTextbox.Lines(KiloCounter) + vbCrLf), GLSetBBS) <> Nothing Then

                                                Exit For
                                            End If
                                        Next

                                        ' The prompt line's index minus one is the number of
                                        ' entries. Example: "[WL2K", two entries and the prompt
                                        ' give index 3, so W2kMsgIds is sized 0 to 2 and the ids
                                        ' fill 1 and 2. If no prompt line is found, the loop ends
                                        ' one past the last line and every line after the first
                                        ' counts as an entry.
                                        KiloCounter = KiloCounter - 1

                                        ' ReDim without Preserve drops any ids kept from an
                                        ' earlier listing.
                                        ReDim W2kMsgIds(KiloCounter)

                                        KByteCounter = 0

                                        ' A second pass over the same lines fills in the ids.
                                        ' KByteCounter counts the entries, so the first one lands
                                        ' at index 1.
                                        For KiloCounter = 1 To NewTermTextbox.Lines.Length - 1
                                            If InStr((NewTermTextbox.Lines(KiloCounter) + vbCrLf), GLSetBBS) <> Nothing Then
                                                Exit For
                                            End If

                                            KByteCounter = KByteCounter + 1
                                            ' Each id is the first 12 characters of its entry
                                            ' line; a shorter line gives the whole line.
                                            W2kMsgIds(KByteCounter) = Mid(NewTermTextbox.Lines(KiloCounter), 1, 12)

                                        Next

                                        ' The buffer is reset before the R command goes out, so
                                        ' the message text collects from an empty start. The
                                        ' buffer no longer holds GLSetBBS, so the MailStep 1 block
                                        ' below waits for the prompt that follows the message.
                                        Boaters.AgwResponce = "[WL2K" + vbCrLf
                                        MailStep = 1

                                        If TermTxt.InvokeRequired Then
                                            Dim d1 As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                            TermTxt.Invoke(d1, New Object() {"R " & W2kMsgIds(MsgIndex)})
                                        Else
                                            TermTxt.AppendText("R " & W2kMsgIds(MsgIndex))

                                        End If

                                        NewTermTextbox.Dispose()

                                        strtx = "R " + W2kMsgIds(MsgIndex) + vbCr
                                        Dim sendBytes As Byte()
                                        sendBytes = System.Text.Encoding.ASCII.GetBytes(strtx)
                                        AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, sendBytes)

                                    End If


                                    ' save the message read and request the next one, "KM" after the last
                                    If GLSetBBS <> Nothing And InStr(Boaters.AgwResponce, GLSetBBS) <> Nothing And MailStep = 1 Then

                                        ' This copies the buffer's non-blank lines up to and
                                        ' including the first line holding "Subject:", matched
                                        ' case-sensitively. The For counter is left on that line.
                                        Dim NewWin1tbRead As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox
                                        NewWin1tbRead.Visible = False
                                        NewWin1tbRead.Multiline = True
                                        NewWin1tbRead.MaxLength = 0
                                        NewWin1tbRead.WordWrap = False


                                        Dim wtbData As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox
                                        wtbData.Visible = False
                                        wtbData.Multiline = True
                                        wtbData.MaxLength = 0
                                        wtbData.WordWrap = False
                                        wtbData.Text = Boaters.AgwResponce

                                        For KiloCounter = 0 To wtbData.Lines.Length - 1

                                            If Len(wtbData.Lines(KiloCounter)) <> 0 Then
                                                NewWin1tbRead.AppendText(wtbData.Lines(KiloCounter) + vbCrLf)
                                            End If

                                            If InStr(wtbData.Lines(KiloCounter), "Subject:") <> Nothing Then
                                                Exit For
                                            End If

                                        Next


                                        ' Body lines after the Subject line are copied as follows.
                                        ' Text lines are kept, a single blank line is dropped, and
                                        ' two blanks in a row become one kept blank line. A blank
                                        ' line at the next-to-last position or later stops the
                                        ' copy.
                                        For KiloCounter = KiloCounter + 1 To wtbData.Lines.Length - 1
                                            If Len(wtbData.Lines(KiloCounter)) <> 0 Then

                                                NewWin1tbRead.AppendText(wtbData.Lines(KiloCounter) + vbCrLf)

                                            Else

                                                If KiloCounter + 1 >= wtbData.Lines.Length - 1 Then
                                                    Exit For
                                                Else


                                                    If Len(wtbData.Lines(KiloCounter + 1)) = 0 Then

                                                        NewWin1tbRead.AppendText(vbCrLf)
                                                        KiloCounter = KiloCounter + 1


                                                    End If
                                                End If


                                            End If

                                        Next

                                        wtbData.Dispose()

                                        If NewWin1tbRead.Lines.Length > 7 Then

                                            ' A From value that has "SMTP:" right after the
                                            ' 6-character label loses that prefix. Example: "From:
                                            ' SMTP:abc" gives "abc", because Mid starts at
                                            ' character 12.
                                            If Mid(NewWin1tbRead.Lines(3), 7, 5) = "SMTP:" Then

                                                NMMailfileTo = "From: " + Mid(NewWin1tbRead.Lines(3), 12) + vbCrLf
                                            Else
                                                NMMailfileTo = "From: " + Mid(NewWin1tbRead.Lines(3), 7) + vbCrLf
                                            End If

                                            NMMailfileTo = NMMailfileTo + "Date: " + Mid(NewWin1tbRead.Lines(2), 7) + vbCrLf
                                            NMMailfileTo = NMMailfileTo + "To: " + Mid(NewWin1tbRead.Lines(4), 5) + vbCrLf
                                            NMMailfileTo = NMMailfileTo + "Subject: " + Mid(NewWin1tbRead.Lines(7), 10) + vbCrLf
                                            NMMailfileTo = NMMailfileTo + vbCrLf

                                            KiloCounter = 7

                                            Do

                                                KiloCounter = KiloCounter + 1

                                                If KiloCounter > NewWin1tbRead.Lines.Length - 1 Then
                                                    Exit Do
                                                End If

                                                If InStr(NewWin1tbRead.Lines(KiloCounter) + vbCrLf, GLSetBBS) <> Nothing Then
                                                    Exit Do

                                                End If


                                                NMMailfileTo = NMMailfileTo + NewWin1tbRead.Lines(KiloCounter) + vbCrLf

                                            Loop


                                            ' The file's first line is "SMTP: ". The numbered
                                            ' inbox file follows the same JbFileName scheme as in
                                            ' the BBS script.
                                            NMMailfileTo = "SMTP:" + " " + vbCrLf + NMMailfileTo

                                            JbFileName = JbFileName + 1

                                            FileNum = FreeFile()

                                            FileOpen(FileNum, DataDirPath & "\inbox\" & JbFileName & ".bmf", OpenMode.Output)

                                            PrintLine(FileNum, NMMailfileTo)

                                            FileClose(FileNum)

                                        End If

                                        NMMailfileTo = ""
                                        NewWin1tbRead.Text = ""
                                        NewWin1tbRead.Dispose()
                                        FileNum = Nothing
                                        wtbLine = ""
                                        ' The buffer resets to "[WL2K" so the next message
                                        ' collects cleanly and the Winlink test above keeps
                                        ' matching.
                                        Boaters.AgwResponce = "[WL2K" + vbCrLf

                                        MsgIndex = MsgIndex + 1

                                        ' After the last id in W2kMsgIds, "KM" is sent, and MailStep
                                        ' 2 waits for the prompt that follows.
                                        If MsgIndex <= UBound(W2kMsgIds) Then

                                            If TermTxt.InvokeRequired Then
                                                Dim d1 As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                                TermTxt.Invoke(d1, New Object() {"R " & W2kMsgIds(MsgIndex)})
                                            Else
                                                TermTxt.AppendText("R " & W2kMsgIds(MsgIndex))

                                            End If

                                            Dim sendBytes As Byte()
                                            sendBytes = System.Text.Encoding.ASCII.GetBytes("R " & W2kMsgIds(MsgIndex) + vbCr)
                                            AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, sendBytes)
                                        Else

                                            ' MailStep 2 is set before KM goes out, so the prompt
                                            ' that answers KM reaches the final step instead of
                                            ' being saved as a message.
                                            MailStep = 2

                                            If TermTxt.InvokeRequired Then
                                                Dim d1 As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                                TermTxt.Invoke(d1, New Object() {"KM"})
                                            Else
                                                TermTxt.AppendText("KM")

                                            End If

                                            Dim sendBytes As Byte()
                                            sendBytes = System.Text.Encoding.ASCII.GetBytes("KM" + vbCr)
                                            AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, sendBytes)

                                        End If

                                    End If

                                    ' In the same call, this block follows the one above only if
                                    ' the buffer still holds GLSetBBS. That block resets the
                                    ' buffer to "[WL2K", so the reply to KM is handled on a later
                                    ' frame.
                                    If GLSetBBS <> Nothing And InStr(Boaters.AgwResponce, GLSetBBS) <> Nothing And MailStep = 2 Then

                                        ' all messages are downloaded: send the outbox or disconnect
                                        MailStep = 3
                                        ' MailStep 3 marks reading as done. An empty outbox closes
                                        ' the session with "B" and runs SortEmail. Otherwise Mode
                                        ' becomes "" and Recsendmail is called with "SENDMAIL".
                                        OutboxMsgName = Dir(Boaters.DataDirPath & "\outbox\" & "*.bmf")
                                        If OutboxMsgName = "" Then


                                            If InStr(ShoreCallSign, "/") <> Nothing Then
                                                Boaters.Mode = "DisConNode"
                                            Else

                                                Boaters.Mode = ""

                                            End If

                                            Boaters.AgwResponce = Nothing
                                            GLSetBBS = Nothing
                                            MailStep = 0

                                            If TermTxt.InvokeRequired Then
                                                Dim d1 As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                                TermTxt.Invoke(d1, New Object() {"No More Messages"})
                                            Else
                                                TermTxt.AppendText(vbCrLf & "No More Messages" & vbCrLf)

                                            End If

                                            If TermTxt.InvokeRequired Then
                                                Dim d1 As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                                TermTxt.Invoke(d1, New Object() {"B"})
                                            Else
                                                TermTxt.AppendText("B")

                                            End If
                                            Dim sendBytes As Byte()
                                            sendBytes = System.Text.Encoding.ASCII.GetBytes("B" + vbCr)
                                            AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, sendBytes)


                                            SortEmail()
                                            Exit Sub
                                        End If

                                        Boaters.AgwResponce = Nothing
                                        GLSetBBS = Nothing
                                        Boaters.Mode = ""
                                        MailStep = 0
                                        OutboxMsgName = ""
                                        Recsendmail("SENDMAIL")
                                        Exit Sub


                                    End If
                                End If

                            End If

                        End If

                    ' The prompts to wait for depend on how reading went. If GLSetBBS equals
                    ' GLBbsIdTxt, this was a BBS session, so its configured subject, body and
                    ' prompt texts are used. Any other value, including a Winlink "via" text, uses
                    ' the fixed texts and ">".
                    Case "SENDMAIL"
                        If GLSetBBS = Boaters.GLBbsIdTxt Then
                            LoginStr = Boaters.GLSendSubTxt
                            BodyStr = Boaters.GLEnterBodyTxt
                            AgwPromptSign = Boaters.GLBbsPromptTxt
                        Else
                            LoginStr = "Enter subject line for new message:"
                            BodyStr = "Enter the message body ending with /EX on a separate line:"
                            AgwPromptSign = ">"
                        End If


                        ' A retry-out clears the buffer and the mode. If a file number is open, it
                        ' is closed.
                        If InStr(Boaters.AgwResponce, "*** DISCONNECTED RETRYOUT With") <> Nothing Then

                            Boaters.AgwResponce = Nothing
                            Boaters.Mode = ""
                            If FileNum <> 0 Then
                                FileClose(FileNum)
                                Exit Sub
                            End If

                        Else

                            ' send the subject line
                            If InStr(Boaters.AgwResponce, LoginStr) <> Nothing And MailStep = 0 Then


                                ' Dir returns the first outbox .bmf. While the outbox is
                                ' unchanged, each step gets the same file, which is only removed
                                ' once the final prompt has been seen.
                                OutboxMsgName = Dir(Boaters.DataDirPath & "\outbox\" & "*.bmf")

                                FileNum = FreeFile()

                                FileOpen(FileNum, Boaters.DataDirPath & "\outbox\" & OutboxMsgName, OpenMode.Input)

                                strtx = ""
                                ' The subject is the text from character 10 of the first line
                                ' starting with "Subject:", which skips "Subject: ". If no line
                                ' matches, strtx ends as the file's last line, or "" for an empty
                                ' file.
                                Do While Not EOF(FileNum)

                                    strtx = LineInput(FileNum)

                                    If Mid(strtx, 1, 8) = "Subject:" Then
                                        strtx = Mid(strtx, 10)
                                        Exit Do

                                    End If

                                Loop

                                If TermTxt.InvokeRequired Then
                                    Dim d1 As New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                                    TermTxt.Invoke(d1, New Object() {strtx})
                                Else
                                    TermTxt.AppendText(vbCrLf & strtx & vbCrLf)

                                End If

                                ' A trailing CR ends the subject as one typed line. On the direct
                                ' path, the terminal copy is framed with CRLFs instead.
                                strtx = strtx + vbCr

                                Dim sendBytes As Byte()
                                sendBytes = System.Text.Encoding.ASCII.GetBytes(strtx)
                                AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, sendBytes)


                                ' MailStep 1 now waits for BodyStr. The buffer is not cleared, so
                                ' the body step fires once that prompt text appears in it.
                                MailStep = 1

                                FileClose(FileNum)
                                FileNum = Nothing

                            End If

                            ' send the message body
                            If InStr(Boaters.AgwResponce, BodyStr) <> Nothing And MailStep = 1 Then


                                OutboxMsgName = Dir(Boaters.DataDirPath & "\outbox\" & "*.bmf")

                                FileNum = FreeFile()

                                FileOpen(FileNum, Boaters.DataDirPath & "\outbox\" & OutboxMsgName, OpenMode.Input)

                                ' The first line of the file is read and dropped. Each later line
                                ' is shown and sent as its own CR-terminated line, in file order,
                                ' until the end of the file.
                                strtx = LineInput(FileNum)

                                Do While Not EOF(FileNum)

                                    strtx = LineInput(FileNum)

                                    If TermTxt.InvokeRequired Then
                                        Dim d1 As New UpDateTermTxt(AddressOf UpDateTermTxtHandler)
                                        TermTxt.Invoke(d1, New Object() {strtx & vbCrLf})
                                    Else
                                        TermTxt.AppendText(strtx & vbCrLf)
                                    End If

                                    strtx = strtx + vbCr

                                    Dim sendBytes As Byte()
                                    sendBytes = System.Text.Encoding.ASCII.GetBytes(strtx)
                                    AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, sendBytes)

                                Loop

                                FileClose(FileNum)
                                FileNum = Nothing

                                ' MailStep 2 waits for AgwPromptSign, the prompt that follows the
                                ' accepted body.
                                MailStep = 2

                            End If


                            ' message accepted: move it to sent and go on with the next one
                            If InStr(Boaters.AgwResponce, AgwPromptSign) <> Nothing And MailStep = 2 Then

                                ' The message is copied into sent under the same name and only
                                ' then deleted from the outbox, so if the copy throws, the file
                                ' stays in the outbox. MailStep 0 and Recsendmail then move on to
                                ' the next outbox file, if any.
                                FileCopy(Boaters.DataDirPath & "\outbox\" & OutboxMsgName, Boaters.DataDirPath & "\sent\" & OutboxMsgName)
                                Kill(Boaters.DataDirPath & "\outbox\" & OutboxMsgName)

                                Boaters.AgwResponce = ""
                                MailStep = 0
                                Recsendmail("SENDMAIL")

                            End If

                        End If

                    Case "DisConNode"

                        ' DisConNode disconnects a node route from the far end back. Whenever the
                        ' prompt of node NodeNumber is in the buffer, that node's disconnect
                        ' command is sent and NodeNumber steps down. Example: NodeNumber 2 sends
                        ' the commands of nodes 2, 1 and 0 on three prompts, and reaching -1
                        ' clears the mode in that same call.
                        Select Case ConnectedToWhat
                            Case "BBS"

                                If InStr(Boaters.AgwResponce, Boaters.BbsNodePrompt(NodeNumber)) <> Nothing Then
                                    Boaters.AgwResponce = Nothing

                                    strtx = Boaters.BbsNodeDisCmd(NodeNumber) + vbCr
                                    Dim sendBytes As Byte()
                                    sendBytes = System.Text.Encoding.ASCII.GetBytes(strtx)
                                    AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, sendBytes)
                                    NodeNumber = NodeNumber - 1
                                End If

                                If NodeNumber = -1 Then
                                    Boaters.AgwResponce = Nothing

                                    Boaters.Mode = Nothing
                                End If

                            ' This is the same walk, using the Winlink node prompts and disconnect
                            ' commands.
                            Case "WINLINK"
                                If InStr(Boaters.AgwResponce, Boaters.WinNodePrompt(NodeNumber)) <> Nothing Then
                                    Boaters.AgwResponce = Nothing

                                    strtx = Boaters.WinNodeDisCmd(NodeNumber) + vbCr
                                    Dim sendBytes As Byte()
                                    sendBytes = System.Text.Encoding.ASCII.GetBytes(strtx)
                                    AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, sendBytes)
                                    NodeNumber = NodeNumber - 1
                                End If

                                If NodeNumber = -1 Then
                                    Boaters.AgwResponce = Nothing

                                    Boaters.Mode = Nothing
                                End If

                            ' This is the same walk, using the gateway node prompts and disconnect
                            ' commands.
                            Case "GATEWAY"

                                If InStr(Boaters.AgwResponce, Boaters.GateNodePrompt(NodeNumber)) <> Nothing Then
                                    Boaters.AgwResponce = Nothing

                                    strtx = Boaters.GateNodeDisCmd(NodeNumber) + vbCr
                                    Dim sendBytes As Byte()
                                    sendBytes = System.Text.Encoding.ASCII.GetBytes(strtx)
                                    AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, sendBytes)
                                    NodeNumber = NodeNumber - 1

                                End If

                                If NodeNumber = -1 Then
                                    Boaters.AgwResponce = Nothing

                                    Boaters.Mode = Nothing
                                End If

                        End Select


                    ' The gateway script is keyed by text in the buffer. A "[GATEWAYSCS]" banner
                    ' is answered, "QST" with MailStep 0 starts a capture, and "QRU" with MailStep
                    ' 0 ends reading and starts the send script. The checks run in order, so the
                    ' capture file opens on the frame after "QST".
                    Case "GATEWAY"

                        ' The gateway's "[GATEWAYSCS]" banner is answered with "[BELVARO]".
                        If InStr(Boaters.AgwResponce, "[GATEWAYSCS]") <> Nothing Then

                            strtx = "[BELVARO]" + vbCr
                            Dim sendBytes As Byte()
                            sendBytes = System.Text.Encoding.ASCII.GetBytes(strtx)
                            AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, sendBytes)
                            ' The buffer is emptied so the banner is answered only once.
                            Boaters.AgwResponce = ""


                        End If


                        If MailStep = 1 Then

                            ' MyFileWriter opens temp\kb2scs.txt and replaces any earlier file of
                            ' that name. The d branch closes it if the link drops during the
                            ' capture.
                            MyFileWriter = New StreamWriter(Boaters.DataDirPath & "\temp\kb2scs.txt")

                            MailStep = 2

                        End If

                        ' MailStep 2 waits for "NO-MORE-MESSAGES" anywhere in the gathered reply,
                        ' then writes it all out at once; it may be in the frame that opened the
                        ' capture file.
                        If MailStep = 2 And InStr(Boaters.AgwResponce, "NO-MORE-MESSAGES") <> Nothing Then
                            ' The whole buffer, including text from before the capture began, is
                            ' written at once, and the file is closed before it is read back
                            ' below.
                            MyFileWriter.Write(Boaters.AgwResponce)
                            MyFileWriter.Close()
                            MailStep = 3

                            FileNum = FreeFile()
                            FileOpen(FileNum, Boaters.DataDirPath & "\temp\kb2scs.txt", OpenMode.Input)
                            Dim strtx3 As String
                            ' The first captured line is read and dropped. Lines then go into
                            ' numbered temp files, each running until a line starting with "EOF".
                            ' The line after that either starts with "NO-MORE-MESSAGES", which
                            ' ends the split, or opens the next file. Example: banner, A, B, EOF,
                            ' C, EOF, NO-MORE-MESSAGES makes two files: BELVARO/A/B and BELVARO/C.
                            strtx3 = LineInput(FileNum)
                            msgfile2 = FreeFile()
                            ' JbFileName is incremented before each file, so with 41 the first
                            ' file is temp\42.bmf.
                            Boaters.JbFileName = Boaters.JbFileName + 1
                            FileOpen(msgfile2, Boaters.DataDirPath & "\temp\" & Boaters.JbFileName & ".bmf", OpenMode.Output)
                            ' Each message file starts with an "BELVARO" line.
                            PrintLine(msgfile2, "BELVARO")

                            Do While Not EOF(FileNum)
                                Do
                                    strtx3 = LineInput(FileNum)
                                    ' Only the first three characters are compared, with exact
                                    ' case, so any line starting with "EOF" ends the current
                                    ' message.
                                    If Mid(strtx3, 1, 3) <> "EOF" Then
                                        PrintLine(msgfile2, strtx3)
                                    Else
                                        FileClose(msgfile2)
                                        Exit Do
                                    End If
                                Loop

                                strtx3 = LineInput(FileNum)
                                ' "NO-MORE-MESSAGES" is 16 characters, so this compares the full
                                ' text as a line prefix.
                                If Mid(strtx3, 1, 16) = "NO-MORE-MESSAGES" Then
                                    FileClose(FileNum)
                                    Exit Do
                                End If

                                msgfile2 = FreeFile()
                                Boaters.JbFileName = Boaters.JbFileName + 1
                                ' BBS BMF FILE
                                FileOpen(msgfile2, Boaters.DataDirPath & "\temp\" & Boaters.JbFileName & ".bmf", OpenMode.Output)
                                PrintLine(msgfile2, "BELVARO")
                                PrintLine(msgfile2, strtx3)
                            Loop

                            Dim TempFileSave As String
                            ' Every .bmf in temp is then moved into inbox under its own name,
                            ' copied before it is deleted, and the capture file is removed.
                            For Each TempFileSave In Directory.GetFiles(Boaters.DataDirPath & "\temp\", "*.bmf")

                                FileCopy(TempFileSave, Boaters.DataDirPath & "\inbox\" & Path.GetFileName(TempFileSave))
                                Kill(TempFileSave)

                            Next

                            Kill(Boaters.DataDirPath & "\temp\kb2scs.txt")

                            ' With reading done, Mode becomes "" and the send script starts.
                            ' MailStep 0 and an empty OutboxMsgName give it a clean start.
                            Boaters.AgwResponce = Nothing
                            Boaters.Mode = ""
                            MailStep = 0
                            OutboxMsgName = ""
                            Recsendmail("SENDMAIL")

                            Exit Sub

                        End If


                        If MailStep = 0 And InStr(Boaters.AgwResponce, "QST") <> Nothing Then
                            ' This only arms the capture; the next D frame opens the capture file
                            ' and moves MailStep to 2.
                            MailStep = 1
                        End If

                        If MailStep = 0 And InStr(Boaters.AgwResponce, "QRU") <> Nothing Then

                            ' A "QRU" before any capture has begun leads straight to sending.
                            Boaters.AgwResponce = Nothing
                            Boaters.Mode = ""
                            MailStep = 0
                            OutboxMsgName = ""
                            Recsendmail("SENDMAIL")
                            Exit Sub

                        End If

                    Case "GATEWAYSEND"

                        ' Once the gateway reports "SCS-READY", every outbox .bmf is sent in the
                        ' order GetFiles returns them. The first line of each file is skipped, and
                        ' every other line goes out with a trailing CR. Each file is then closed,
                        ' copied into sent and deleted, and "[NO-MORE-MESSAGES]" closes the batch.
                        If InStr(Boaters.AgwResponce, "SCS-READY") <> Nothing Then ' gateway is ready

                            Dim TempFileSend As String
                            Dim sendBytes As Byte()
                            For Each TempFileSend In Directory.GetFiles(Boaters.DataDirPath & "\outbox\", "*.bmf")

                                FileNum = FreeFile()
                                FileOpen(FileNum, TempFileSend, OpenMode.Input)
                                strtx = LineInput(FileNum)

                                Do While Not EOF(FileNum)
                                    strtx = LineInput(FileNum)

                                    If TermTxt.InvokeRequired Then
                                        Dim d1 As New UpDateTermTxtJB(AddressOf UpDateTermTxtJBHand)
                                        TermTxt.Invoke(d1, New Object() {strtx})
                                    Else
                                        TermTxt.AppendText(strtx & vbCrLf)
                                    End If

                                    strtx = strtx + Chr(13)

                                    sendBytes = System.Text.Encoding.ASCII.GetBytes(strtx)
                                    AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, sendBytes)

                                Loop

                                FileClose(FileNum)
                                FileCopy(TempFileSend, Boaters.DataDirPath & "\sent\" & Path.GetFileName(TempFileSend))
                                Kill(TempFileSend)

                            Next

                            strtx = "[NO-MORE-MESSAGES]"
                            If TermTxt.InvokeRequired Then
                                Dim d1 As New UpDateTermTxtJB(AddressOf UpDateTermTxtJBHand)
                                TermTxt.Invoke(d1, New Object() {strtx})
                            Else
                                TermTxt.AppendText(strtx & vbCrLf)
                            End If

                            strtx = strtx + Chr(13)

                            sendBytes = System.Text.Encoding.ASCII.GetBytes(strtx)
                            AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, MyCall, Conbyepath, sendBytes)
                            ' Recsendmail is called with "SENDMAIL" after the closing line has
                            ' been sent.
                            Recsendmail("SENDMAIL")

                        End If


                    Case "SAVESENTEMAIL"

                        ' When "/EX" shows up in the buffer, the whole terminal text is saved as
                        ' the next numbered inbox file. Print writes it without the trailing line
                        ' break that PrintLine adds elsewhere. Mode is then cleared and SortEmail
                        ' runs.
                        If InStr(Boaters.AgwResponce, "/EX") <> Nothing Then

                            JbFileName = (JbFileName + 1)

                            FileNum = FreeFile()

                            'SAVE SENT EMAIL
                            FileOpen(FileNum, Boaters.DataDirPath & "\inbox\" & JbFileName & ".bmf", OpenMode.Output)
                            Print(FileNum, TermTxt.Text)
                            FileClose(FileNum)

                            Boaters.AgwResponce = Nothing
                            Boaters.Mode = ""
                            SortEmail()

                        End If


                End Select

        End Select
    End Sub


End Class
