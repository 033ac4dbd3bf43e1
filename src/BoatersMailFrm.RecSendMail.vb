' Runs one step of a mail session with a BBS, Winlink or an internet mail gateway, over an SCS
' serial port (SCScom1), an AGWPE port (AgwpePort1) or both. If both ports are open, each one gets
' the same command. A READMAIL call asks the user for the destination and checks the Define BBS
' settings when the BBS is chosen. It then hides outbox messages of the wrong type by renaming
' them to .txt, stores the destination and mode in shared Boaters state, and sends a connect
' command. Any other WhatMode sends the command line for the next .bmf message, or a disconnect
' command followed by SortEmail when none remain. That branch reads ConQuestionAnswer and
' Boaters.ConnectedToWhat from an earlier READMAIL call, so READMAIL must run first.
Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports System.Runtime.InteropServices

Partial Public Class BoatersMailFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps its value from one call to the next. Until the first READMAIL call it is
    ''' DialogResult.None, so the send branch then takes the non-gateway paths.
    ''' </summary>
    Private ConQuestionAnswer As DialogResult

#Region " Receive and Send Mail "

    ''' <summary>
    ''' WhatMode is ByRef, so the caller's variable is rewritten to "GATEWAY" or "GATEWAYSEND" when
    ''' the gateway was chosen. A send-mode call handles at most one outbox message, or the gateway
    ''' notice, and then returns.
    ''' </summary>
    Public Sub Recsendmail(ByRef WhatMode As String)

        '****************************************************************************************************
        'This long subroutine handles recieve and send mail for bbs's, winlink 2000 and internet mail gateway
        '****************************************************************************************************

        Dim OutBxFilName As String
        ' File number from FreeFile, used with the VB FileOpen/LineInput/FileClose functions,
        ' which refer to files by number rather than by stream object.
        Dim OutBxFil As Short 'filenumber used to open files 
        ' Full paths returned by Directory.GetFiles. This includes any files already renamed to
        ' .txt, and none are ever renamed back to .bmf here.
        Dim SortOutBxFilNames() As String
        Dim SendThis As String = Nothing
        Dim EmailType As String = Nothing
        Dim Item As String
        Dim ErrMessage As String
        Dim aXB As Byte()
        Dim SendThisAx25 As String
        Dim UpTermMessage As UpDateTermTxtMsg
        Dim aXBk As Byte()
        ' Resets ShoreCallSign to its default text on every call. The NODES branches below then
        ' overwrite it with "/".
        Boaters.ShoreCallSign = "John Blowsky"

        '       *** RECIEVE MAIL *** RECIEVE MAIL *** RECIEVE MAIL *** RECIEVE MAIL ***
        If WhatMode = "READMAIL" Then
            ' ConQuestionAnswer is a form field, not a local. The send-mail branch never shows the
            ' dialog and relies on the answer stored by the last READMAIL call: OK means BBS, No
            ' means Winlink, Yes means gateway.
            ConQuestionAnswer = ConQuestionFrm.ShowDialog
            ' Cancel returns before anything is changed, so the outbox files, Boaters.Mode and the
            ' ports are left untouched.
            If ConQuestionAnswer = DialogResult.Cancel Then
                'For User to select to cancel Connect to BBS, WINLINK2000 or Gateway
                Exit Sub
            ElseIf ConQuestionAnswer = DialogResult.OK Then

                ' Each blank field overwrites ErrMessage, so only the last blank field checked is
                ' reported. For example, with both Subject and BBS ID blank, only the BBS ID
                ' message appears.
                ErrMessage = Nothing
                ' In VB, comparing a String with Nothing is also True for an empty string, so both
                ' unset and cleared text boxes count as blank.
                If BbsMenuFrm.SubjectTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the Subject Label is blank. Please enter a Subject Label."
                End If
                If BbsMenuFrm.DateTimeTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the Date/Time Lable is blank. Please enter  a Date/Time Label."
                End If
                If BbsMenuFrm.ToTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the To Label is blank. Please enter a To Label."
                End If
                If BbsMenuFrm.FromTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the From Label is blank. Please enter a From Label."
                End If
                If BbsMenuFrm.EnterBodyTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the Enter Body Prompt is blank. Please enter the Enter Body Prompt."
                End If
                If BbsMenuFrm.SendSubTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the Send Subject Prompt is blank. Please enter a Send Subject Prompt."
                End If
                If BbsMenuFrm.MsgNumTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the Message Number Prompt is blank. Please enter a Message Number Prompt."
                End If
                If BbsMenuFrm.SendBullTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the Send Bulletin CMD is blank. Please enter a Send Bulletin CMD."
                End If
                If BbsMenuFrm.BbsDisTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS From the BBS Disconnect CMD is blank. Please enter a BBS Disconnect CMD."
                End If
                If BbsMenuFrm.EndOFMsgTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the End Of Message Prompt is blank. Please enter a End Of Message Prompt."
                End If
                If BbsMenuFrm.ReadMsgTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the Read Message CMD is blank. Please enter a Read Message CMD."
                End If
                If BbsMenuFrm.RemMyMsgTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the Remove My Messages CMD is blank. Please enter a Remove My Messages CMD."
                End If
                If BbsMenuFrm.SendMsgTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the Send Message CMD is blank. Please enter a Send Message CMD."
                End If
                If BbsMenuFrm.ListMineTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the List Mine CMD is blank. Please enter a List Mine Cmd."
                End If
                If BbsMenuFrm.BbsPromptTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the BBS Prompt is blank. Please enter a BBS Prompt."
                End If
                If BbsMenuFrm.BbsIdTxt.Text = Nothing Then
                    ErrMessage = "On the Define BBS Form the BBS ID is blank. Please enter a BBS ID."
                End If

                ' Stops before any outbox file is renamed or any connect is sent, so the user can
                ' fix the Define BBS form and try again.
                If ErrMessage <> Nothing Then
                    MsgBox(ErrMessage, MsgBoxStyle.Critical, "BelvaRo Define BBS Error")
                    Exit Sub
                End If

            End If

            'Following Line collects all Outbox File Names and places in array SortOutBxFilNames
            SortOutBxFilNames = Directory.GetFiles(Boaters.DataDirPath & "\outbox\")

            ' The first line of each outbox file is its type marker. The code expects one of "SP
            ' ", "SB ", "SMTP: " or "GATEWAY", with any trailing space included in the match.
            Dim OutBoxFileNames As String
            For Each OutBoxFileNames In SortOutBxFilNames
                ' The file is closed before Rename, so it is not still open when it is renamed.
                ' Only the first line is read.
                OutBxFil = FreeFile()
                FileOpen(OutBxFil, OutBoxFileNames, OpenMode.Input)
                OutBxFilName = LineInput(OutBxFil)
                FileClose(OutBxFil)
                ' Messages not meant for the chosen destination get a .txt extension. Dir(*.bmf)
                ' in the send branch then skips them: the BBS skips SMTP and GATEWAY, Winlink
                ' skips SP, SB and GATEWAY, and the gateway skips SP, SB and SMTP.
                Select Case ConQuestionAnswer

                    ' For the BBS, internet and gateway messages are hidden. A marker that matches
                    ' none of the listed values, such as "SP" without its trailing space, stays
                    ' .bmf for every destination.
                    Case System.Windows.Forms.DialogResult.OK
                        If OutBxFilName = "SMTP: " Or OutBxFilName = "GATEWAY" Then
                            ' Replaces the file's extension. For example,
                            ' "outbox\0012.BMF" becomes "outbox\0012.txt".
                            Rename(OutBoxFileNames, Path.ChangeExtension(OutBoxFileNames, ".txt"))
                        End If

                    ' For Winlink, BBS personal and bulletin messages and gateway messages are
                    ' hidden, so only SMTP messages stay as .bmf.
                    Case System.Windows.Forms.DialogResult.No
                        If OutBxFilName = "SP " Or OutBxFilName = "SB " Or OutBxFilName = "GATEWAY" Then
                            Rename(OutBoxFileNames, Path.ChangeExtension(OutBoxFileNames, ".txt"))
                        End If

                    ' For the gateway, only files marked "GATEWAY" keep their .bmf extension.
                    Case System.Windows.Forms.DialogResult.Yes
                        If OutBxFilName = "SP " Or OutBxFilName = "SB " Or OutBxFilName = "SMTP: " Then
                            Rename(OutBoxFileNames, Path.ChangeExtension(OutBoxFileNames, ".txt"))
                        End If

                End Select

            Next OutBoxFileNames

            'For User to select for read mail using gateway mail syntax
            If ConQuestionAnswer = DialogResult.Yes Then
                ' Because WhatMode is ByRef, the caller also sees "GATEWAY" after this assignment.
                WhatMode = "GATEWAY"
            End If
            ' Stores the mode in shared state, then empties the serial reply text box and the
            ' AGWPE reply buffer so that replies on the new connection start from nothing.
            Boaters.Mode = WhatMode
            ResponceTxt.Text = ""
            Boaters.AgwResponce = ""


            '*** SERIAL AGW START *** SERIAL AGW START *** SERIAL AGW START *** SERIAL AGW START ***
            'For User to select to connect to BBS Serial Agw
            If ConQuestionAnswer = DialogResult.OK Then
                ' The send branch later reads ConnectedToWhat to choose the disconnect command and
                ' the NODES teardown.
                Boaters.ConnectedToWhat = "BBS"
                'Connect to BBS through Serial Port
                If SCScom1.IsOpen = True Then
                    ' Builds a connect command for the TNC. For example, DIGIPEATER with MyBBS
                    ' "BBS1" and BbsNode {"N1","N2"} gives "C BBS1 VIA N1,N2" followed by CR.
                    Select Case Boaters.BbsTypeConnect

                        Case "DIRECT"
                            SendThis = "C " & Boaters.MyBBS & vbCr
                        Case "DIGIPEATER", "FLEX"
                            SendThis = "C " & Boaters.MyBBS & " VIA "
                            Dim Ctz As Short
                            For Ctz = 0 To UBound(Boaters.BbsNode)
                                SendThis = SendThis & Boaters.BbsNode(Ctz) & ","
                            Next

                            ' Drops the comma after the last node. If BbsNode is empty, UBound is
                            ' -1, the loop does not run, and the text ends in "VIA " with no comma
                            ' to drop.
                            If SendThis.EndsWith(",") = True Then SendThis = Mid(SendThis, 1, Len(SendThis) - 1)
                            SendThis = SendThis & vbCr

                        ' For NODES, only the first node is dialed. NodeNumber is set to the last
                        ' index, for example 2 for three nodes, and ShoreCallSign is set to "/" in
                        ' shared state.
                        Case "NODES"
                            Boaters.NodeNumber = UBound(Boaters.BbsNode)
                            Boaters.ShoreCallSign = "/"
                            SendThis = "C " & Boaters.BbsNode(0) & vbCr
                    End Select
                    SCScom1.Write(SendThis)
                End If

                'Connect to BBS through AGWPE Port
                If AgwpePort1.IsOpen = True Then
                    ' AgwConPath is the station that later AGWPE data frames are addressed to. In
                    ' NODES mode it is replaced by the first node.
                    Boaters.AgwConPath = Boaters.MyBBS
                    Select Case Boaters.BbsTypeConnect
                        Case "DIRECT"
                            Try
                                ' The stored port number is reduced by one to give the AGWPE port
                                ' index, so "1" becomes 0. Byte.Parse throws on text that is not a
                                ' number, and the Catch below handles that.
                                AgwpePort1.AX25Connect(Byte.Parse(Boaters.MyAgwPortNum) - 1, Boaters.MyCall, Boaters.MyBBS)
                            Catch ex As Exception
                                ' On any failure the shared AGWPE connection state and Mode are
                                ' cleared before returning. ConnectedToWhat keeps the value set
                                ' above.
                                MsgBox(ex.Message + vbCrLf + "You have to restart BelvaRo or unexpected results may happen.", MsgBoxStyle.Information)
                                Boaters.AgwResponce = Nothing
                                Boaters.AgwConPath = Nothing
                                Boaters.AgwConnectedFlag = False
                                Boaters.Mode = Nothing
                                Exit Sub
                            End Try
                        Case "DIGIPEATER", "FLEX"
                            Try
                                ' Passes the whole node array as the digipeater path, instead of
                                ' building a text "VIA" list as the serial branch does.
                                AgwpePort1.AX25Connect(Byte.Parse(Boaters.MyAgwPortNum) - 1, Boaters.MyCall, Boaters.MyBBS, Boaters.BbsNode)
                            Catch ex As Exception
                                MsgBox(ex.Message + vbCrLf + "You have to restart BelvaRo or unexpected results may happen.", MsgBoxStyle.Information)
                                Boaters.AgwResponce = Nothing
                                Boaters.AgwConPath = Nothing
                                Boaters.AgwConnectedFlag = False
                                Boaters.Mode = Nothing
                                Exit Sub
                            End Try
                        Case "NODES"
                            Boaters.NodeNumber = UBound(Boaters.BbsNode)
                            Boaters.ShoreCallSign = "/"
                            Boaters.AgwConPath = Boaters.BbsNode(0)
                            Try
                                ' Only the first node is dialed. The NodeNumber and ShoreCallSign
                                ' values set just above stay in shared state.
                                AgwpePort1.AX25Connect(Byte.Parse(Boaters.MyAgwPortNum) - 1, Boaters.MyCall, Boaters.BbsNode(0))
                            Catch ex As Exception
                                MsgBox(ex.Message + vbCrLf + "You have to restart BelvaRo or unexpected results may happen.", MsgBoxStyle.Information)
                                Boaters.AgwResponce = Nothing
                                Boaters.AgwConPath = Nothing
                                Boaters.AgwConnectedFlag = False
                                Boaters.Mode = Nothing
                                Exit Sub
                            End Try
                    End Select
                End If
            End If
            '****************************************************************************************************

            '*** SERIAL AGW START *** SERIAL AGW START *** SERIAL AGW START *** SERIAL AGW START ***
            'For User to select to Connect to WINLINK2000 using Serial Agw
            If ConQuestionAnswer = DialogResult.No Then
                ' Mirrors the BBS block using the Winlink settings (MyWinLink, WinTypeConnect,
                ' WinNode).
                Boaters.ConnectedToWhat = "WINLINK"
                'Connect to WINLINK through Serial Port
                If SCScom1.IsOpen = True Then
                    ' For example, DIRECT with MyWinLink "WL1" sends "C WL1" followed by CR.
                    Select Case Boaters.WinTypeConnect

                        Case "DIRECT"
                            SendThis = "C " & Boaters.MyWinLink & vbCr
                        Case "DIGIPEATER", "FLEX"
                            SendThis = "C " & Boaters.MyWinLink & " VIA "
                            Dim Ctz As Short
                            For Ctz = 0 To UBound(Boaters.WinNode)
                                SendThis = SendThis & Boaters.WinNode(Ctz) & ","
                            Next

                            If SendThis.EndsWith(",") = True Then SendThis = Mid(SendThis, 1, Len(SendThis) - 1)
                            SendThis = SendThis & vbCr

                        Case "NODES"
                            Boaters.NodeNumber = UBound(Boaters.WinNode)
                            Boaters.ShoreCallSign = "/"
                            SendThis = "C " & Boaters.WinNode(0) & vbCr
                    End Select
                    SCScom1.Write(SendThis)
                End If

                'Connecting to WINLINK with Agwpe Port device
                If AgwpePort1.IsOpen = True Then
                    Boaters.AgwConPath = Boaters.MyWinLink
                    Select Case Boaters.WinTypeConnect
                        Case "DIRECT"
                            Try
                                AgwpePort1.AX25Connect(Byte.Parse(Boaters.MyAgwPortNum) - 1, Boaters.MyCall, Boaters.MyWinLink)
                            Catch ex As Exception
                                MsgBox(ex.Message + vbCrLf + "You have to restart BelvaRo or unexpected results may happen.", MsgBoxStyle.Information)
                                Boaters.AgwResponce = Nothing
                                Boaters.AgwConPath = Nothing
                                Boaters.AgwConnectedFlag = False
                                Boaters.Mode = Nothing
                                Exit Sub
                            End Try
                        Case "DIGIPEATER", "FLEX"
                            Try
                                ' WinNode is passed as the digipeater path, just as BbsNode is for
                                ' the BBS.
                                AgwpePort1.AX25Connect(Byte.Parse(Boaters.MyAgwPortNum) - 1, Boaters.MyCall, Boaters.MyWinLink, Boaters.WinNode)
                            Catch ex As Exception
                                MsgBox(ex.Message + vbCrLf + "You have to restart BelvaRo or unexpected results may happen.", MsgBoxStyle.Information)
                                Boaters.AgwResponce = Nothing
                                Boaters.AgwConPath = Nothing
                                Boaters.AgwConnectedFlag = False
                                Boaters.Mode = Nothing
                                Exit Sub
                            End Try
                        Case "NODES"
                            Boaters.NodeNumber = UBound(Boaters.WinNode)
                            Boaters.ShoreCallSign = "/"
                            Boaters.AgwConPath = Boaters.WinNode(0)
                            Try
                                AgwpePort1.AX25Connect(Byte.Parse(Boaters.MyAgwPortNum) - 1, Boaters.MyCall, Boaters.WinNode(0))
                            Catch ex As Exception
                                MsgBox(ex.Message + vbCrLf + "You have to restart BelvaRo or unexpected results may happen.", MsgBoxStyle.Information)
                                Boaters.AgwResponce = Nothing
                                Boaters.AgwConPath = Nothing
                                Boaters.AgwConnectedFlag = False
                                Boaters.Mode = Nothing
                                Exit Sub
                            End Try
                    End Select
                End If
            End If
            '****************************************************************************************************

            '*** SERIAL AGW START ***  *** SERIAL AGW START ***  *** SERIAL AGW START *** SERIAL AGW START ***
            '    For User to select to connect to gateway using Serial Agw as the BBS
            If ConQuestionAnswer = DialogResult.Yes Then
                ' Mirrors the BBS block using the gateway settings (MyGateWay, GateTypeConnect,
                ' GateNode).
                Boaters.ConnectedToWhat = "GATEWAY"
                'ConnectinG to Gateway through Serial Port
                If SCScom1.IsOpen = True Then
                    ' The same three connect forms as for the BBS. Any other GateTypeConnect value
                    ' builds no new command before the Write below.
                    Select Case Boaters.GateTypeConnect

                        Case "DIRECT"
                            SendThis = "C " & Boaters.MyGateWay & vbCr
                        Case "DIGIPEATER", "FLEX"
                            SendThis = "C " & Boaters.MyGateWay & " VIA "
                            Dim Ctz As Short
                            For Ctz = 0 To UBound(Boaters.GateNode)
                                SendThis = SendThis & Boaters.GateNode(Ctz) & ","
                            Next

                            If SendThis.EndsWith(",") = True Then SendThis = Mid(SendThis, 1, Len(SendThis) - 1)
                            SendThis = SendThis & vbCr

                        Case "NODES"
                            Boaters.NodeNumber = UBound(Boaters.GateNode)
                            Boaters.ShoreCallSign = "/"
                            SendThis = "C " & Boaters.GateNode(0) & vbCr
                    End Select
                    SCScom1.Write(SendThis)
                End If

                'Connecting to Gateway with Agwpe Port device
                If AgwpePort1.IsOpen = True Then
                    Boaters.AgwConPath = Boaters.MyGateWay
                    Select Case Boaters.GateTypeConnect
                        Case "DIRECT"
                            Try
                                AgwpePort1.AX25Connect(Byte.Parse(Boaters.MyAgwPortNum) - 1, Boaters.MyCall, Boaters.MyGateWay)
                            Catch ex As Exception
                                MsgBox(ex.Message + vbCrLf + "You have to restart BelvaRo or unexpected results may happen.", MsgBoxStyle.Information)
                                Boaters.AgwResponce = Nothing
                                Boaters.AgwConPath = Nothing
                                Boaters.AgwConnectedFlag = False
                                Boaters.Mode = Nothing
                                Exit Sub
                            End Try
                        Case "DIGIPEATER", "FLEX"
                            Try
                                ' GateNode is passed as the digipeater path.
                                AgwpePort1.AX25Connect(Byte.Parse(Boaters.MyAgwPortNum) - 1, Boaters.MyCall, Boaters.MyGateWay, Boaters.GateNode)
                            Catch ex As Exception
                                MsgBox(ex.Message + vbCrLf + "You have to restart BelvaRo or unexpected results may happen.", MsgBoxStyle.Information)
                                Boaters.AgwResponce = Nothing
                                Boaters.AgwConPath = Nothing
                                Boaters.AgwConnectedFlag = False
                                Boaters.Mode = Nothing
                                Exit Sub
                            End Try
                        Case "NODES"
                            Boaters.NodeNumber = UBound(Boaters.GateNode)
                            Boaters.ShoreCallSign = "/"
                            Boaters.AgwConPath = Boaters.GateNode(0)
                            Try
                                AgwpePort1.AX25Connect(Byte.Parse(Boaters.MyAgwPortNum) - 1, Boaters.MyCall, Boaters.GateNode(0))
                            Catch ex As Exception
                                MsgBox(ex.Message + vbCrLf + "You have to restart BelvaRo or unexpected results may happen.", MsgBoxStyle.Information)
                                Boaters.AgwResponce = Nothing
                                Boaters.AgwConPath = Nothing
                                Boaters.AgwConnectedFlag = False
                                Boaters.Mode = Nothing
                                Exit Sub
                            End Try
                    End Select

                End If
            End If
            ' Both values are reset at the end of every READMAIL call that gets past the checks,
            ' including the case where neither port is open and nothing was sent.
            Boaters.JBOnlyOnceFlag = True
            Boaters.JJBNumber = 0
        Else
            '                   *** SEND MAIL ***  *** SEND MAIL ***  *** SEND MAIL ***  *** SEND MAIL ***
            If ConQuestionAnswer = DialogResult.Yes Then
                ' Uses the ConQuestionAnswer left by the last READMAIL call. The caller's WhatMode
                ' changes here too.
                WhatMode = "GATEWAYSEND"
            End If

            ' Mode becomes "GATEWAYSEND" for the gateway, or otherwise the caller's WhatMode
            ' unchanged.
            Boaters.Mode = WhatMode

            ' For a BBS, the disconnect command text from settings is what gets sent when the
            ' outbox is empty.
            If Boaters.ConnectedToWhat = "BBS" Then
                EmailType = Boaters.GLBbsdisTxt
            End If
            ' For Winlink, "B" is sent when the outbox is empty. For the gateway, EmailType stays
            ' Nothing, but that path sends its own fixed disconnect text instead.
            If Boaters.ConnectedToWhat = "WINLINK" Then
                EmailType = "B"
            End If


            ' Replies to the command sent below arrive in freshly cleared buffers.
            If SCScom1.IsOpen = True Then
                ResponceTxt.Text = Nothing
            End If


            If AgwpePort1.IsOpen = True Then
                Boaters.AgwResponce = Nothing
            End If
            Boaters.JBOnlyOnceFlag = True

            ' Dir with a pattern starts a new search and returns the first matching file name
            ' without its folder, or "" when none match. Files renamed to .txt during READMAIL
            ' never match.
            Item = Dir(Boaters.DataDirPath & "\outbox\*.bmf") 'Find next mail message to send
            ' No .bmf file is left, so the session is closed. Mode is cleared unless the
            ' destination was reached through NODES, in which case Mode becomes "DisConNode" and
            ' NodeNumber is reset to the last node index.
            If Item = "" Then
                '                  No More Mail To Send No More Mail To Send No More Mail To Send
                Boaters.Mode = Nothing
                Boaters.ShoreCallSign = "John Blowsky"
                If Boaters.ConnectedToWhat = "BBS" And Boaters.BbsTypeConnect = "NODES" Then
                    Boaters.Mode = "DisConNode"
                    Boaters.NodeNumber = UBound(Boaters.BbsNode)
                    Boaters.ShoreCallSign = "/"
                End If
                If Boaters.ConnectedToWhat = "WINLINK" And Boaters.WinTypeConnect = "NODES" Then
                    Boaters.Mode = "DisConNode"
                    Boaters.NodeNumber = UBound(Boaters.WinNode)
                    Boaters.ShoreCallSign = "/"
                End If
                If Boaters.ConnectedToWhat = "GATEWAY" And Boaters.GateTypeConnect = "NODES" Then
                    Boaters.Mode = "DisConNode"
                    Boaters.NodeNumber = UBound(Boaters.GateNode)
                    Boaters.ShoreCallSign = "/"
                End If

                'Disconnect from Gateway or BBS with Serial Port
                'Disconnect from Winlink2000 with Serial Port
                'Disconnect from Gateway using Serial Port as the BBS
                If SCScom1.IsOpen = True Then
                    ' The gateway gets a fixed disconnect phrase. The BBS and Winlink get
                    ' EmailType, and SortEmail runs right after the write.
                    If ConQuestionAnswer = DialogResult.Yes Then
                        SendThis = "!!!DISCONNECT-FROM-ME!!!" & vbCr
                        SCScom1.Write(SendThis)
                        SortEmail()
                    Else
                        SendThis = EmailType & vbCr
                        SCScom1.Write(SendThis)
                        SortEmail()
                    End If
                End If

                'Disconnect from Gateway or BBS with Agwpe Port
                'Disconnect from Winlink2000 with Agwpe Port
                If AgwpePort1.IsOpen = True Then
                    ' Same choice of disconnect text as on the serial port, sent as one AX.25 data
                    ' frame.
                    If ConQuestionAnswer = DialogResult.Yes Then
                        SendThis = "!!!DISCONNECT-FROM-ME!!!"
                    Else
                        SendThis = EmailType
                    End If
                    ' AGWPE data must be bytes. Encoding.ASCII replaces any character outside
                    ' ASCII with "?".
                    aXB = System.Text.Encoding.ASCII.GetBytes(SendThis & vbCr)
                    ' The frame is addressed to AgwConPath, which is the first node when connected
                    ' through NODES.
                    AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, Boaters.MyCall, Boaters.AgwConPath, aXB)
                    SortEmail()
                End If

            Else

                'Tell the Gateway that a file is being sent
                If ConQuestionAnswer = DialogResult.Yes Then
                    ' For the gateway, this call only announces a file. The outbox file is not
                    ' opened and no address line is sent here.
                    If SCScom1.IsOpen = True Then
                        SendThis = "SCS-SENDING-FILE" & vbCr
                        SCScom1.Write(SendThis)
                    End If
                    If AgwpePort1.IsOpen = True Then
                        SendThis = "SCS-SENDING-FILE"
                        aXBk = System.Text.Encoding.ASCII.GetBytes(SendThis & vbCr)
                        AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, Boaters.MyCall, Boaters.AgwConPath, aXBk)

                    End If
                Else
                    ' Reads five lines from the message file. The first is the type marker, lines
                    ' two to four are thrown away, and the fifth has its first three characters
                    ' dropped. For example, "ABCdef" gives "def". LineInput throws if the file has
                    ' fewer than five lines.
                    OutBxFilName = ""

                    OutBxFil = FreeFile()
                    FileOpen(OutBxFil, Boaters.DataDirPath & "\outbox\" & Item, OpenMode.Input)

                    OutBxFilName = LineInput(OutBxFil)
                    SendThis = LineInput(OutBxFil)
                    SendThis = LineInput(OutBxFil)
                    SendThis = LineInput(OutBxFil)
                    SendThis = Mid(LineInput(OutBxFil), 4)
                    ' FileClose with no argument closes every file opened with FileOpen, not only
                    ' OutBxFil.
                    FileClose()

                    ' "SMTP: " becomes "SP SMTP: ". That no longer equals "SP ", so it is sent as
                    ' written. For example, an address remainder "abc" gives the command "SP SMTP:
                    ' abc".
                    If OutBxFilName = "SMTP: " Then
                        OutBxFilName = "SP " & OutBxFilName
                    End If

                    ' BBS personal and bulletin markers are swapped for the send commands stored
                    ' in settings.
                    If OutBxFilName = "SP " Then
                        OutBxFilName = Boaters.GLSendMsgTxt
                    End If
                    If OutBxFilName = "SB " Then
                        OutBxFilName = Boaters.GLSendBullTxt
                    End If

                    ' Joins the send command and the address into the single line that is echoed
                    ' to the terminal and transmitted.
                    SendThis = OutBxFilName & SendThis
                    ' When this runs off the UI thread, the text is passed to UpDateTermTxtMsgHand
                    ' through Invoke, because controls may only be changed on the thread that
                    ' created them.
                    If TermTxt.InvokeRequired Then

                        UpTermMessage = New UpDateTermTxtMsg(AddressOf UpDateTermTxtMsgHand)
                        TermTxt.Invoke(UpTermMessage, New Object() {SendThis})
                    Else
                        ' On the UI thread, the line is appended directly with a blank line before
                        ' and after it.
                        TermTxt.AppendText(vbCrLf & SendThis & vbCrLf)
                    End If


                    'Send information to Serial Port
                    If SCScom1.IsOpen = True Then
                        ' The serial port gets the line ending in CR. Only this one command line
                        ' is sent by this call.
                        SendThis = SendThis & vbCr
                        SCScom1.Write(SendThis)

                    End If


                    'Send information to Agwpe Port
                    If AgwpePort1.IsOpen = True Then
                        ' The same line goes out as an AX.25 frame to AgwConPath, with CR added
                        ' and encoded as ASCII.
                        SendThisAx25 = SendThis
                        aXB = System.Text.Encoding.ASCII.GetBytes(SendThisAx25 & vbCr)
                        AgwpePort1.SendAX25Data(Byte.Parse(Boaters.MyAgwPortNum) - 1, Boaters.MyCall, Boaters.AgwConPath, aXB)
                    End If
                End If
            End If

        End If
    End Sub

#End Region

End Class
