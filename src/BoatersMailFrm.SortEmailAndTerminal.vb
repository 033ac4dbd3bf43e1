' Builds the message list for one mailbox folder and drives the packet terminal's keyboard input.
' SortEmail reads the header lines of each .bmf file in the chosen folder and adds one grid row
' per message. Before reading, it rewrites some inbox header labels in place and adds a Date line
' to files that lack one. SendTxt_KeyPress sends typed lines and control keys to whichever port is
' open: the serial TNC port, the AGW port, or both. Grid updates are marshalled through Invoke
' when called off the UI thread, so SortEmail can run from a worker thread.
Imports System.Text

Partial Public Class BoatersMailFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists every .bmf file in the selected folder as a row of Data1 with the columns sender (or
    ''' recipient), subject, formatted date and file name without extension. It can edit the files
    ''' it reads, so it must not run while another routine holds one of them open.
    ''' </summary>
    Public Sub SortEmail()
        Dim FromAddress, TextDate, Subject, YrSt, time As String
        Dim Temp As String
        Dim F1 As Short
        ' Index 0 is unused so that the loop counter 1 to 12 is also the month number.
        Dim month(0 To 12) As String
        Dim PilotFileName, DirName, PilotName As String
        ' A hidden, never-shown RichTextBox used only to load, edit and save a whole message file
        ' as plain text; it is disposed at the end of the method.
        Dim BufferBox As RichTextBox
        Dim TextInt As Int16
        Dim Day As String
        Dim Realmonth As String
        BufferBox = New System.Windows.Forms.RichTextBox
        BufferBox.Visible = False
        DirName = ""
        Dim PosAt As Short
        Dim c As String
        Dim FromTxt As String
        FromTxt = ""
        FromAddress = ""
        Subject = ""
        TextDate = ""
        month(1) = "Jan"
        month(2) = "Feb"
        month(3) = "Mar"
        month(4) = "Apr"
        month(5) = "May"
        month(6) = "Jun"
        month(7) = "Jul"
        month(8) = "Aug"
        month(9) = "Sep"
        month(10) = "Oct"
        month(11) = "Nov"
        month(12) = "Dec"
        ' If no radio button is checked, DirName stays empty and the search runs one level below
        ' DataDirPath itself.
        If InBoxDirRad.Checked = True Then DirName = "inbox"
        If OutBoxDirRad.Checked = True Then DirName = "outbox"
        If SentDirRad.Checked = True Then DirName = "sent"
        If TrashDirRad.Checked = True Then DirName = "trash"
        ' Clearing the rows must happen on the grid's own thread, so off-thread calls go through
        ' UpDateData1Hand via Invoke.
        If Data1.InvokeRequired Then
            Dim MyDelegate As New UpDateData1(AddressOf UpDateData1Hand)
            Me.Data1.Invoke(MyDelegate)
        Else
            Data1.Rows.Clear()
        End If
        ' One file number is reused for every message, which works because each file is closed
        ' before the next Dir() call.
        F1 = FreeFile()
        ' The first Dir call sets the pattern; later parameterless Dir() calls return the next
        ' match, and an empty string means there are none. The first file is handled here, and the
        ' loop further down repeats the same steps for the rest, so a change to one block needs
        ' the same change in the other.
        PilotFileName = Dir(DataDirPath + "\" + DirName + "\" + "*.bmf", vbNormal)
        If PilotFileName <> "" Then
            If DirName = "inbox" Then
                BufferBox.Text = ""
                ' Inbox files only: fixed-format header labels are rewritten to the "From:" and
                ' "Subject:" forms that the line scan below recognises.
                BufferBox.LoadFile(DataDirPath + "\" + DirName + "\" + PilotFileName, RichTextBoxStreamType.PlainText)
                PosAt = InStr(BufferBox.Text, "Address    : sysop@cruiseemail.com")
                If PosAt <> 0 Then
                    ' The Mid statement overwrites exactly 34 characters, so the replacement is
                    ' padded to the same length and the file keeps its size. For example, the
                    ' 21-character "Subject    :fleetcode" becomes the 21-character "Subject:
                    ' fleetcode   ".
                    Mid$(BufferBox.Text, PosAt, 34) = "From: sysop@cruiseemail.com       "
                    Temp = ""
                End If
                PosAt = InStr(BufferBox.Text, "Subject    :fleetcode")
                If PosAt <> 0 Then
                    Mid$(BufferBox.Text, PosAt, 21) = "Subject: fleetcode   "
                    Temp = ""
                End If
                PosAt = InStr(BufferBox.Text, "Subject    :elements")
                If PosAt <> 0 Then
                    Mid$(BufferBox.Text, PosAt, 20) = "Subject: elements   "
                    Temp = ""
                End If
                PosAt = InStr(BufferBox.Text, "Subject    :weather")
                If PosAt <> 0 Then
                    Mid$(BufferBox.Text, PosAt, 19) = "Subject: weather   "
                    Temp = ""
                End If
                BufferBox.SaveFile(DataDirPath + "\" + DirName + "\" + PilotFileName, RichTextBoxStreamType.PlainText)
                BufferBox.Text = ""
            End If
            ' Reads the file line by line and keeps the last match for each header until all three
            ' have been found.
            FileOpen(F1, DataDirPath + "\" + DirName + "\" + PilotFileName, OpenMode.Input)
            Do Until EOF(F1)
                Temp = LineInput(F1)
                ' Prefixes are matched case-insensitively. The value starts at column 7, just
                ' after "Date: " or "From: ", so a header written without the space loses its
                ' first character.
                If Strings.Left(UCase(Temp), 5) = "DATE:" Then
                    TextDate = Mid(Temp, 7)
                End If
                ' In outbox and sent the other party is the recipient, so the "To:" line fills the
                ' same grid column that "From:" fills elsewhere.
                If DirName = "outbox" Or DirName = "sent" Then
                    If Strings.Left(UCase(Temp), 3) = "TO:" Then
                        FromAddress = Mid(Temp, 5)
                    End If
                Else
                    If Strings.Left(UCase(Temp), 5) = "FROM:" Then
                        FromAddress = Mid(Temp, 7)
                    End If
                End If
                If Strings.Left(UCase(Temp), 8) = "SUBJECT:" Then
                    Subject = Mid(Temp, 10)
                End If
                ' Stops at the first point where all three values are set, so later lines such as
                ' quoted headers in the body are not read.
                If FromAddress <> "" And Subject <> "" And TextDate <> "" Then
                    Exit Do
                End If
            Loop
            FileClose(F1)
            ' Placeholders keep the grid cells non-empty when a header is missing.
            If FromAddress = "" Then
                FromAddress = "No From address"
            End If
            If Subject = "" Then
                Subject = "No Subject"
            End If
            If TextDate = "" Then
                ' A file with no Date line is given one and saved, so the next listing finds a
                ' date in the file and takes the normal path.
                TextDate = GetSendDate()
                'now add date: xxxxxx to it
                BufferBox.Text = ""
                BufferBox.LoadFile(DataDirPath + "\" + DirName + "\" + PilotFileName, RichTextBoxStreamType.PlainText)
                ' The new Date line goes right after the first line of the file.
                BufferBox.Select(Len(BufferBox.Lines(0)), 0)
                ' Puts a line break and the new Date line at the end of the first line of text,
                ' which makes the date the second line of the file.
                BufferBox.SelectedText = vbCrLf & "Date: " & TextDate
                BufferBox.SaveFile(DataDirPath + "\" + DirName + "\" + PilotFileName, RichTextBoxStreamType.PlainText)
                BufferBox.Text = ""
            End If
            Realmonth = ""
            ' The fourth character picks the layout. A comma means "Mon, 17 Jan 2000 12:22:22",
            ' with day at 6, month at 9, year at 13 and time at 18. A space means "Mon Jan  7
            ' 12:22:22 2001", with month at 5, day at 9, time at 12 and year at 21. Any other
            ' value gets the current date.
            c = Mid(TextDate, 4, 1)
            If c = "," Then
                Day = Mid(TextDate, 6, 2) 'For Jan - Sep, e.g. " 8," and "17,"
                ' Turns the month name into a two-digit string, for example index 3 gives Str$ "
                ' 3", then LTrim gives "3", then padding gives "03".
                For TextInt = 1 To 12
                    If Mid(TextDate, 9, 3) = month(TextInt) Then
                        Realmonth = LTrim$(Str$(TextInt))
                        If Len(Realmonth) = 1 Then
                            Realmonth = "0" & Realmonth
                        End If
                        Exit For
                    End If
                Next
                If Realmonth = "" Then
                    TextDate = GetMydate()  'since we should have got a month hopefully this doesn't happen
                Else
                    ' Offsets are fixed, so a comma-style date with a one-digit, unpadded day
                    ' shifts every field by one, no month matches and GetMydate is used instead.
                    YrSt = Mid(TextDate, 13, 4)
                    time = Mid(TextDate, 18, 8)
                    TextDate = ForEmailDate(YrSt, Realmonth, Day, time)  ' all the values should have leading "0" s where required
                End If
            ElseIf c = " " Then
                ' In this layout the month comes right after the weekday, so it is read before the
                ' day.
                For TextInt = 1 To 12
                    If Mid(TextDate, 5, 3) = month(TextInt) Then
                        Realmonth = LTrim$(Str$(TextInt))
                        If Len(Realmonth) = 1 Then
                            Realmonth = "0" & Realmonth
                        End If
                        Exit For
                    End If
                Next
                If Realmonth = "" Then
                    TextDate = GetMydate()  'since we should have got a month hopefully this doesn't happen
                Else
                    ' Here a one-digit day is space-padded, for example " 7", and is turned into
                    ' "07" so that ForEmailDate gets two digits.
                    Day = Mid(TextDate, 9, 2)
                    If Strings.Left(Day, 1) = " " Then 'Day could be " 7" or "17"
                        Day = LTrim(Day)
                        Day = "0" & Day
                    End If
                    time = Mid(TextDate, 12, 8)
                    YrSt = Mid(TextDate, 21, 4)
                    TextDate = ForEmailDate(YrSt, Realmonth, Day, time)
                End If
            Else
                'this mail has no date on it in any format. Like Jan  7, 2000, 12:22 or Mon Jan  7 12:22:22 2001 
                TextDate = GetMydate() 'So I set today's date on it.
            End If
            ' Only the text before the first comma is shown, so "a@x, b@y" displays as "a@x".
            If InStr(FromAddress, ",") <> 0 Then
                FromTxt = Mid$(FromAddress, 1, InStr(FromAddress, ",") - 1)
            Else
                FromTxt = FromAddress
            End If
            ' Drops the last four characters, so "msg12.bmf" becomes "msg12", which is the key
            ' stored in the grid's last column.
            PilotName = Mid(PilotFileName, 1, Len(PilotFileName) - 4)  'strip .bmf to get name
            ' Rows are added through AddToData1Hand with the same four values when called from a
            ' non-UI thread.
            If Data1.InvokeRequired Then
                Dim MyDelegate As New AddToData1(AddressOf AddToData1Hand)
                Dim args() As Object = {FromTxt, Subject, TextDate, PilotName}
                Me.Data1.Invoke(MyDelegate, args)
            Else
                Me.Data1.Rows.Add(FromTxt, Subject, TextDate, PilotName)
            End If

            PilotFileName = Dir()
            ' Each pass first resets the three header values so that one message's headers never
            ' carry over to the next.
            Do While PilotFileName <> ""
                FromAddress = ""
                TextDate = ""
                Subject = ""
                If PilotFileName <> "" Then
                    If DirName = "inbox" Then
                        BufferBox.Text = ""
                        BufferBox.LoadFile(DataDirPath + "\" + DirName + "\" + PilotFileName, RichTextBoxStreamType.PlainText)
                        PosAt = InStr(BufferBox.Text, "Address    : sysop@cruiseemail.com")
                        If PosAt <> 0 Then
                            Mid$(BufferBox.Text, PosAt, 34) = "From: sysop@cruiseemail.com       "
                            Temp = ""
                        End If
                        PosAt = InStr(BufferBox.Text, "Subject    :fleetcode")
                        If PosAt <> 0 Then
                            Mid$(BufferBox.Text, PosAt, 21) = "Subject: fleetcode   "
                            Temp = ""
                        End If
                        PosAt = InStr(BufferBox.Text, "Subject    :elements")
                        If PosAt <> 0 Then
                            Mid$(BufferBox.Text, PosAt, 20) = "Subject: elements   "
                            Temp = ""
                        End If
                        PosAt = InStr(BufferBox.Text, "Subject    :weather")
                        If PosAt <> 0 Then
                            Mid$(BufferBox.Text, PosAt, 19) = "Subject: weather   "
                            Temp = ""
                        End If
                        BufferBox.SaveFile(DataDirPath + "\" + DirName + "\" + PilotFileName, RichTextBoxStreamType.PlainText)
                        BufferBox.Text = ""
                    End If
                    FileOpen(F1, DataDirPath + "\" + DirName + "\" + PilotFileName, OpenMode.Input)
                    Do Until EOF(F1)
                        Temp = LineInput(F1)
                        If Strings.Left(UCase(Temp), 5) = "DATE:" Then
                            TextDate = Mid(Temp, 7)
                        End If
                        If DirName = "outbox" Or DirName = "sent" Then
                            If Strings.Left(UCase(Temp), 3) = "TO:" Then
                                FromAddress = Mid(Temp, 5)
                            End If
                        Else
                            If Strings.Left(UCase(Temp), 5) = "FROM:" Then
                                FromAddress = Mid(Temp, 7)
                            End If
                        End If

                        If Strings.Left(UCase(Temp), 8) = "SUBJECT:" Then
                            Subject = Mid(Temp, 10)
                        End If
                        If TextDate <> "" And FromAddress <> "" And Subject <> "" Then
                            Exit Do
                        End If
                    Loop
                    FileClose(F1)
                    If FromAddress = "" Then
                        FromAddress = "No From address"
                    End If
                    If Subject = "" Then
                        Subject = "No Subject"
                    End If
                    If TextDate = "" Then
                        TextDate = GetSendDate()
                        'now add date: xxxxxx to it
                        BufferBox.Text = ""
                        BufferBox.LoadFile(DataDirPath + "\" + DirName + "\" + PilotFileName, RichTextBoxStreamType.PlainText)
                        ' This copy adds the Date line by selecting the first match of vbCrLf and
                        ' replacing it with a break, the Date line and another break, which
                        ' differs from the insertion used for the first file.
                        BufferBox.Find(vbCrLf)
                        BufferBox.SelectedText = vbCrLf & "Date: " & TextDate & vbCrLf
                        BufferBox.SaveFile(DataDirPath + "\" + DirName + "\" + PilotFileName, RichTextBoxStreamType.PlainText)
                        BufferBox.Text = ""
                    End If


                    Realmonth = ""
                    ' Same date-layout detection as for the first file, using the same fixed
                    ' offsets.
                    c = Mid(TextDate, 4, 1)
                    If c = "," Then
                        Day = Mid(TextDate, 6, 2) 'For Jan - Sep, e.g. " 8," and "17,"
                        For TextInt = 1 To 12
                            If Mid(TextDate, 9, 3) = month(TextInt) Then
                                Realmonth = LTrim$(Str$(TextInt))
                                If Len(Realmonth) = 1 Then
                                    Realmonth = "0" & Realmonth
                                End If
                                Exit For
                            End If
                        Next
                        If Realmonth = "" Then
                            TextDate = GetMydate()  'since we should have got a month hopefully this doesn't happen
                        Else
                            YrSt = Mid(TextDate, 13, 4)
                            time = Mid(TextDate, 18, 8)
                            TextDate = ForEmailDate(YrSt, Realmonth, Day, time)  ' all the values should have leading "0" s where required
                        End If
                    ElseIf c = " " Then
                        For TextInt = 1 To 12
                            If Mid(TextDate, 5, 3) = month(TextInt) Then
                                Realmonth = LTrim$(Str$(TextInt))
                                If Len(Realmonth) = 1 Then
                                    Realmonth = "0" & Realmonth
                                End If
                                Exit For
                            End If
                        Next
                        If Realmonth = "" Then
                            TextDate = GetMydate()  'since we should have got a month hopefully this doesn't happen
                        Else
                            Day = Mid(TextDate, 9, 2)
                            If Strings.Left(Day, 1) = " " Then 'Day could be " 7" or "17"
                                Day = LTrim(Day)
                                Day = "0" & Day
                            End If
                            time = Mid(TextDate, 12, 8)
                            YrSt = Mid(TextDate, 21, 4)

                            TextDate = ForEmailDate(YrSt, Realmonth, Day, time)
                        End If
                    Else
                        'this mail has no date on it in any format. Like Jan  7, 2000, 12:22 or Mon Jan  7 12:22:22 2001 
                        TextDate = GetMydate() 'So I set today's date on it.
                    End If

                    If InStr(FromAddress, ",") <> 0 Then
                        FromTxt = Mid$(FromAddress, 1, InStr(FromAddress, ",") - 1)
                    Else
                        FromTxt = FromAddress
                    End If

                    PilotName = Mid(PilotFileName, 1, Len(PilotFileName) - 4)  'strip .bmf to get name
                    If Data1.InvokeRequired Then
                        Dim MyDelegate As New AddToData1(AddressOf AddToData1Hand)
                        Dim args() As Object = {FromTxt, Subject, TextDate, PilotName}
                        Me.Data1.Invoke(MyDelegate, args)
                    Else
                        Me.Data1.Rows.Add(FromTxt, Subject, TextDate, PilotName)
                    End If
                End If
                PilotFileName = Dir()
            Loop
        End If
        ' The hidden buffer control is created per call, so it is released here whether or not any
        ' file was found.
        BufferBox.Dispose()
    End Sub

    ''' <summary>
    ''' Handles keys typed in the send box. Enter sends the whole line, and selected control keys
    ''' are passed straight to the open ports.
    ''' </summary>
    Private Sub SendTxt_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles SendTxt.KeyPress
        Dim c As String
        Dim AgwToPath As String = Nothing
        ' A carriage return means the line is complete.
        If e.KeyChar = Chr(13) Then
            ' Only the first call of a comma-separated connect path is used as the AGW
            ' destination, so "A,B" sends to "A".
            If InStr(AgwConPath, ",") = 0 Then
                AgwToPath = AgwConPath
            Else ' If there is more than one call in the path then just take the first one for emailing
                AgwToPath = Mid$(AgwConPath, 1, InStr(AgwConPath, ",") - 1)
            End If
            ' The line is echoed locally only if at least one port is open.
            If SCScom1.IsOpen = True Or AgwpePort1.IsOpen = True Then
                TermTxt.AppendText(SendTxt.Text + vbCrLf)
                ' The log box is emptied once it passes two billion characters, before appending,
                ' so its length stays below the Integer range a string can hold.
                If Len(PacketTextTxt.Text) > 2000000000 Then PacketTextTxt.Text = ""
                PacketTextTxt.AppendText(SendTxt.Text + vbCrLf)
                SentTextRecall(SendTxt.Text, "SendTxtKeypress")
                ' The serial TNC gets the text ending in a bare CR. When both ports are open, the
                ' same line goes to each.
                If SCScom1.IsOpen Then
                    c = SendTxt.Text + vbCr
                    SCScom1.Write(c)
                End If
                If AgwpePort1.IsOpen = True Then
                    Dim AgwBuf() As Byte
                    Dim txt As String
                    ' AGW data is sent only while the link is marked connected; otherwise the user
                    ' sees a disconnected notice in both text boxes and nothing is queued.
                    If AgwConnectedFlag Then
                        txt = SendTxt.Text
                        AgwBuf = Encoding.ASCII.GetBytes(txt + vbCr)

                        ' MyAgwPortNum is treated as one-based text, so "1" selects AGW port index
                        ' 0.
                        AgwpePort1.SendAX25Data(Byte.Parse(MyAgwPortNum) - 1, MyCall, AgwToPath, AgwBuf)
                    Else
                        TermTxt.AppendText(" Link State Is Disconnected" + vbCrLf)
                        If Len(PacketTextTxt.Text) > 2000000000 Then PacketTextTxt.Text = ""
                        PacketTextTxt.AppendText("Link State Is Disconnected" + vbCrLf)
                    End If
                End If
            Else
                ' With no open port the line is discarded and the method returns, so the
                ' control-key block below is skipped.
                MsgBox("The TNC port and the AGW port are both closed.", MsgBoxStyle.Information)
                e.Handled = True
                SendTxt.Text = ""
                Exit Sub
            End If
            ' Marking the key handled stops the TextBox from inserting the Enter keystroke after
            ' the box has been cleared.
            e.Handled = True
            SendTxt.Text = ""
        End If
        ' Enter is excluded here so that the send above is not followed by control handling of the
        ' same key.
        If Asc(e.KeyChar) < 32 And Asc(e.KeyChar) <> 13 Then 'if control key is pressed
            If InStr(AgwConPath, ",") = 0 Then
                AgwToPath = AgwConPath
            Else ' If there is more than one call in the path then just take the first one for emailing
                AgwToPath = Mid$(AgwConPath, 1, InStr(AgwConPath, ",") - 1)
            End If
            If SCScom1.IsOpen = True Or AgwpePort1.IsOpen = True Then
                ' Only codes 3, 20, 24, 25 and 26 are forwarded; other control keys are ignored by
                ' both ports.
                If SCScom1.IsOpen = True Then 'if hostmode is off then we send a control C to stop tracks,,
                    ' Code 3 (Ctrl+C) goes to the serial port alone, while the other four codes
                    ' are followed by a CR.
                    If e.KeyChar = Chr(3) Then SCScom1.Write(Chr(3))
                    If e.KeyChar = Chr(20) Then SCScom1.Write(Chr(20) & vbCr)
                    If e.KeyChar = Chr(24) Then SCScom1.Write(Chr(24) & vbCr)
                    If e.KeyChar = Chr(25) Then SCScom1.Write(Chr(25) & vbCr)
                    If e.KeyChar = Chr(26) Then SCScom1.Write(Chr(26) & vbCr)
                End If
                If AgwpePort1.IsOpen = True Then
                    ' Over AGW, every forwarded control code, including 3, is sent with a trailing
                    ' CR as its own data frame.
                    If AgwConnectedFlag Then
                        If e.KeyChar = Chr(3) Then AgwpePort1.SendAX25Data(Byte.Parse(MyAgwPortNum) - 1, MyCall, AgwToPath, System.Text.Encoding.ASCII.GetBytes(Chr(3) & vbCr))
                        If e.KeyChar = Chr(20) Then AgwpePort1.SendAX25Data(Byte.Parse(MyAgwPortNum) - 1, MyCall, AgwToPath, System.Text.Encoding.ASCII.GetBytes(Chr(20) & vbCr))
                        If e.KeyChar = Chr(24) Then AgwpePort1.SendAX25Data(Byte.Parse(MyAgwPortNum) - 1, MyCall, AgwToPath, System.Text.Encoding.ASCII.GetBytes(Chr(24) & vbCr))
                        If e.KeyChar = Chr(25) Then AgwpePort1.SendAX25Data(Byte.Parse(MyAgwPortNum) - 1, MyCall, AgwToPath, System.Text.Encoding.ASCII.GetBytes(Chr(25) & vbCr))
                        If e.KeyChar = Chr(26) Then AgwpePort1.SendAX25Data(Byte.Parse(MyAgwPortNum) - 1, MyCall, AgwToPath, System.Text.Encoding.ASCII.GetBytes(Chr(26) & vbCr))
                    Else
                        TermTxt.AppendText(" Link State Is Disconnected" + vbCrLf)
                        If Len(PacketTextTxt.Text) > 2000000000 Then PacketTextTxt.Text = ""
                        PacketTextTxt.AppendText("Link State Is Disconnected" + vbCrLf)
                    End If
                End If
            Else
                ' Backspace, code 8, is left out of the warning so that text can still be edited
                ' while both ports are closed. The key is not marked handled, so the TextBox still
                ' applies it.
                If Asc(e.KeyChar) <> 8 Then
                    MsgBox("The TNC port and the AGW port are both closed.", MsgBoxStyle.Information)
                End If
            End If
        End If
    End Sub

    Private Sub MacroMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MacroMenu.Click
        ' Opens the macro window through the form's default instance.
        MacroFrm.Show()
    End Sub
End Class
