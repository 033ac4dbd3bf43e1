' Turns a stored e-mail file into the fields and body of the read or edit window, and decodes
' image and application parts from base64 into files in the data directory's temp folder.
' DecodeMime loads a copy of the mail into the shared hold box and rewrites it into temp\Email.txt
' as main headers, a blank line and the text body. It writes each attachment part's encoded lines
' to a numbered temp file, then decodes those files into attachment files. It then reloads
' Email.txt into the same hold box and calls TextRead, which splits it into sender or recipient,
' Cc, subject and body controls and clears the hold box. Whenever a format check fails, RawSub
' shows the untouched original instead. The caller's mode string and the edit window's title
' select which window and which fields are filled.
Option Strict Off
Option Explicit On
Module Email
    ''' <summary>
    ''' Fills the sender or recipient, Cc, subject and body controls from the Email.txt layout now
    ''' in the hold box: header lines, an empty line, then the body. Header lines are found by InStr
    ''' anywhere in a line, not only at its start, and the header loops stop one short of the last
    ''' line. The body is appended to whatever the body control already holds, and the hold box is
    ''' emptied at the end, so it must be loaded again before each call.
    ''' </summary>
    Public Sub TextRead(ByRef CtrlFromTxt As Control, ByRef CtrlSubjectTxt As Control, ByRef CtrlCcTxt As Control, ByRef CtrlReadMailTxt As Control, ByRef WhoCalledMe As String)
        Dim j As Integer
        Dim N As Integer
        Dim s As Long


        Select Case WhoCalledMe
            Case "READ"
                ' The whole-text check skips the line loop when no line can match; From: and To:
                ' are matched case-sensitively, Cc: in any case through UCase.
                j = InStr(BoatersMailFrm.MailHoldTxt.Text, "From:") 'else nothing
                If j Then
                    For N = 0 To BoatersMailFrm.MailHoldTxt.Lines.Length - 2 'copy from field
                        If InStr(BoatersMailFrm.MailHoldTxt.Lines(N), "From:") Then
                            ' Mid from 7 drops the six characters of "From: ", so "From: a@b"
                            ' gives "a@b".
                            CtrlFromTxt.Text = Mid(BoatersMailFrm.MailHoldTxt.Lines(N), 7)
                            Exit For
                        End If
                    Next N
                End If
                j = InStr(UCase(BoatersMailFrm.MailHoldTxt.Text), "CC:") 'else nothing
                If j Then 'thinks it needs to be read in
                    For N = 0 To BoatersMailFrm.MailHoldTxt.Lines.Length - 2 'copy from field
                        If InStr(UCase(BoatersMailFrm.MailHoldTxt.Lines(N)), "CC:") Then
                            ' Mid from 5 drops the four characters of "Cc: " and keeps the rest of
                            ' the line.
                            CtrlCcTxt.Text = Mid(BoatersMailFrm.MailHoldTxt.Lines(N), 5)
                            Exit For
                        End If
                    Next N
                End If
            ' For outbox or sent mail the sender control shows the recipients instead, and its
            ' label is changed to To: to match.
            Case "READ-OUTBOX"
                j = InStr(BoatersMailFrm.MailHoldTxt.Text, "To:") 'else nothing
                If j Then
                    For N = 0 To BoatersMailFrm.MailHoldTxt.Lines.Length - 2 'copy from field
                        If InStr(BoatersMailFrm.MailHoldTxt.Lines(N), "To:") Then
                            CtrlFromTxt.Text = Mid(BoatersMailFrm.MailHoldTxt.Lines(N), 5)
                            Exit For
                        End If
                    Next N
                End If
                j = InStr(UCase(BoatersMailFrm.MailHoldTxt.Text), "CC:") 'else nothing
                If j Then 'thinks it needs to be read in
                    For N = 0 To BoatersMailFrm.MailHoldTxt.Lines.Length - 2 'copy from field
                        If InStr(UCase(BoatersMailFrm.MailHoldTxt.Lines(N)), "CC:") Then
                            CtrlCcTxt.Text = Mid(BoatersMailFrm.MailHoldTxt.Lines(N), 5)
                            Exit For
                        End If
                    Next N
                End If
                ReadFrm.ReadFromLBL.Text = "To:"
            Case "EDIT"
                ' In edit mode the window title picks the case: a reply fills the To control with
                ' the original sender, a forward empties To and Cc, and an outgoing mail being
                ' edited keeps its own To line. A title matching none of the three leaves both
                ' fields as they were.
                Select Case EdFwdRepFrm.Text
                    Case "BelvaRo Reply Mail"
                        j = InStr(BoatersMailFrm.MailHoldTxt.Text, "From:") 'else nothing
                        If j Then
                            For N = 0 To BoatersMailFrm.MailHoldTxt.Lines.Length - 2 'copy from field
                                If InStr(BoatersMailFrm.MailHoldTxt.Lines(N), "From:") Then
                                    CtrlFromTxt.Text = Mid(BoatersMailFrm.MailHoldTxt.Lines(N), 7)
                                    Exit For
                                End If
                            Next N
                        End If
                        j = InStr(UCase(BoatersMailFrm.MailHoldTxt.Text), "CC:") 'else nothing
                        If j Then 'thinks it needs to be read in
                            For N = 0 To BoatersMailFrm.MailHoldTxt.Lines.Length - 2 'copy from field
                                If InStr(UCase(BoatersMailFrm.MailHoldTxt.Lines(N)), "CC:") Then
                                    CtrlCcTxt.Text = Mid(BoatersMailFrm.MailHoldTxt.Lines(N), 5)
                                    Exit For
                                End If
                            Next N
                        End If
                    Case "BelvaRo Forward Mail"
                        CtrlFromTxt.Text = ""
                        CtrlCcTxt.Text = ""
                    Case "BelvaRo Edit Out Going E-Mail"
                        j = InStr(BoatersMailFrm.MailHoldTxt.Text, "To:") 'else nothing
                        If j Then
                            For N = 0 To BoatersMailFrm.MailHoldTxt.Lines.Length - 2 'copy from field
                                If InStr(BoatersMailFrm.MailHoldTxt.Lines(N), "To:") Then
                                    CtrlFromTxt.Text = Mid(BoatersMailFrm.MailHoldTxt.Lines(N), 5)
                                    Exit For
                                End If
                            Next N
                        End If
                        j = InStr(UCase(BoatersMailFrm.MailHoldTxt.Text), "CC:") 'else nothing
                        If j Then 'thinks it needs to be read in
                            For N = 0 To BoatersMailFrm.MailHoldTxt.Lines.Length - 2 'copy from field
                                If InStr(UCase(BoatersMailFrm.MailHoldTxt.Lines(N)), "CC:") Then
                                    CtrlCcTxt.Text = Mid(BoatersMailFrm.MailHoldTxt.Lines(N), 5)
                                    Exit For
                                End If
                            Next N
                        End If
                End Select
        End Select
        '-------------------------------subject line-------------------------------------------------------
        j = InStr(BoatersMailFrm.MailHoldTxt.Text, "Subject:") 'else nothing
        ' After the loop N is the first line containing Subject:. A length above 9 means text
        ' follows "Subject: ", so "Subject: Hi" gives "Hi", while a bare "Subject: " gives No
        ' Subject.
        If j Then
            For N = 0 To BoatersMailFrm.MailHoldTxt.Lines.Length - 2 'copy from field
                If InStr(BoatersMailFrm.MailHoldTxt.Lines(N), "Subject:") Then
                    Exit For
                End If
            Next N
            If Len(BoatersMailFrm.MailHoldTxt.Lines(N)) > 9 Then
                CtrlSubjectTxt.Text = Mid(BoatersMailFrm.MailHoldTxt.Lines(N), 10)
            Else
                CtrlSubjectTxt.Text = "No Subject"
            End If
        Else
            CtrlSubjectTxt.Text = "No Subject"
        End If
        '------------------------------------Body of Mail-----------------------------------------
        For N = 0 To BoatersMailFrm.MailHoldTxt.Lines.Length - 2
            ' Stops at the first empty line, the split between headers and body; without one N
            ' ends at Length - 1 and the body loop below adds nothing.
            If Len(BoatersMailFrm.MailHoldTxt.Lines(N)) = 0 Then Exit For
        Next N
        ' The body runs to the last line: a file that ends with a line break gives a last empty
        ' line on Windows, but none under Mono, where stopping one short loses the last text line.
        For s = N + 1 To BoatersMailFrm.MailHoldTxt.Lines.Length - 1
            ' Each line is added with vbCrLf, so the body keeps its line breaks and gains one
            ' after its last line.
            CtrlReadMailTxt.Text = CtrlReadMailTxt.Text & BoatersMailFrm.MailHoldTxt.Lines(s) & vbCrLf
        Next s
        '---------------------------------------------------------------------------------------
        If InStr(CtrlReadMailTxt.Text, "/EX") Then CtrlReadMailTxt.Text = Mid(CtrlReadMailTxt.Text, 1, InStr(CtrlReadMailTxt.Text, "/EX") - 1)
        ' The same cut is then made at the first attachment-saved note.
        If InStr(CtrlReadMailTxt.Text, "[Attachment saved to") Then CtrlReadMailTxt.Text = Mid(CtrlReadMailTxt.Text, 1, InStr(CtrlReadMailTxt.Text, "[Attachment saved to") - 1)
        BoatersMailFrm.MailHoldTxt.Text = ""
    End Sub

    ''' <summary>
    ''' Parses the mail file at eSource, which every fallback expects to find again under
    ''' DataDirPath\EmFolder by its file name. The mail is rewritten into temp\Email.txt as Date,
    ''' From, Subject, To and Cc lines, a blank line and the text body, with attachment parts saved
    ''' along the way. The result is passed to TextRead. Each failed check shows a message, closes
    ''' open files, restores the cursor and falls back to RawSub.
    ''' </summary>
    Public Sub DecodeMime(ByRef eSource As String, ByRef EmFolder As String, ByRef WhoCalledMe As String)
        Dim NotValid As Boolean
        Dim MixedPresent As Boolean
        Dim N As Long
        Dim EFileName As String
        Dim AttFileName As String
        ' Number of image or application parts met so far; part k's encoded lines go to temp\k.txt
        ' and its name is list item k - 1.
        Dim EMCnt As Integer
        Dim EMArray() As Byte
        ' The multipart boundary with "--" in front, as it appears on delimiter lines; appending
        ' "--" again gives the closing delimiter.
        Dim MixBound As String = ""
        Dim TRecv As String
        ' File number of temp\Email.txt, open for output from just after the empty-file check
        ' until the text is complete.
        Dim TSendFileName As Short
        Dim EFileNumber As Short
        ' Holds a joined To or Cc line first. It then holds the first Content-Type result: empty
        ' when none came before the first empty line, the line itself for text, or Multipart.
        Dim TBody As String = ""
        Dim TempFolder As String
        Dim RtOnlyFile As String
        Dim ChunkBody As String = ""

        'Checks Headers for proper format
        'Saves a Copy of Email to Email.Txt

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim AttDataCnt As Integer
        TRecv = ""
        RtOnlyFile = "Email.txt"
        TempFolder = DataDirPath & "\temp\"
        Dim A As Long
        Dim Linearray() As String

        EFileName = eSource 'when Mime saved to Temp Pop Name is changed
        ' Only the last backslash-separated piece is kept, so "inbox\12.eml" gives "12.eml"; that
        ' name is used for the temp copy and for the raw fallback.
        Dim djcTemp() As String = EFileName.Split("\"c)
        EFileName = djcTemp(UBound(djcTemp))

        FileCopy(eSource, TempFolder & EFileName)

        BoatersMailFrm.MailHoldTxt.Text = ""
        BoatersMailFrm.MailHoldTxt.LoadFile(TempFolder & EFileName, RichTextBoxStreamType.PlainText)
        ' The copy is not needed once loaded; left in temp, a radio receive would move it into
        ' the inbox with the mail it receives there.
        Kill(TempFolder & EFileName)
        ' An empty file gives no lines and goes straight to the raw view.
        If BoatersMailFrm.MailHoldTxt.Lines.Length = 0 Then
            MsgBox("Error reading E-Mail. BelvaRo will now display the E-mail in raw format", MsgBoxStyle.Critical, "BelvaRo Read Error")
            ' FileClose with no arguments closes every file opened by FileOpen.
            FileClose()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            RawSub(EmFolder, EFileName, WhoCalledMe)
            Exit Sub
        End If
        'open and read email in a text box
        TSendFileName = FreeFile()
        FileOpen(TSendFileName, TempFolder & RtOnlyFile, OpenMode.Output)
        ' These three tests look anywhere in the text, case-sensitively, so the words in the body
        ' also satisfy them.
        If InStr(BoatersMailFrm.MailHoldTxt.Text, "Date:") = 0 Then
            NotValid = True 'raw
        End If
        If InStr(BoatersMailFrm.MailHoldTxt.Text, "From:") = 0 Then
            NotValid = True 'raw
        End If
        If InStr(BoatersMailFrm.MailHoldTxt.Text, "To:") = 0 Then
            NotValid = True 'raw
        End If
        If NotValid Then
            MsgBox("Error reading E-Mail. BelvaRo will now display the E-mail in raw format", MsgBoxStyle.Critical, "BelvaRo Read Error")
            FileClose()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            RawSub(EmFolder, EFileName, WhoCalledMe)
            Exit Sub
        End If
        ' The lines are kept in Linearray and the hold box is emptied; all parsing below works on
        ' this array.
        Linearray = BoatersMailFrm.MailHoldTxt.Lines
        BoatersMailFrm.MailHoldTxt.Text = ""
        ' For a reply or an edit, SendWhat takes the first line of the mail file.
        If EdFwdRepFrm.Text = "BelvaRo Reply Mail" Or EdFwdRepFrm.Text = "BelvaRo Edit Out Going E-Mail" Then SendWhat = Linearray(0)
        ' Copies only header lines before the first empty line, matched at the start of the line
        ' in any case; other headers such as Content-Type are not written.
        For A = 0 To Linearray.GetUpperBound(0)
            If Len(Linearray(A)) = 0 Then
                Exit For
            End If
            If Mid(LCase(Linearray(A)), 1, 5) = "date:" Then
                PrintLine(TSendFileName, Linearray(A))
            End If
            If Mid(LCase(Linearray(A)), 1, 5) = "from:" Then
                PrintLine(TSendFileName, Linearray(A))
            End If
            If Mid(LCase(Linearray(A)), 1, 8) = "subject:" Then
                PrintLine(TSendFileName, Linearray(A))
            End If
            If Mid(LCase(Linearray(A)), 1, 3) = "to:" Then
                ' A To: line ending with a comma continues on the next lines: "To: a@x," followed
                ' by a tab and "b@y" becomes "To: a@x, b@y". A is moved past the joined lines so
                ' the outer loop does not read them again.
                TBody = Linearray(A) 'To: is more than 1 line
                TBody = Trim(TBody)
                If TBody.EndsWith(",") Then 'handles multiple toaddress
                    Do
                        A = A + 1
                        TBody = TBody & Linearray(A).Replace(vbTab, " ")
                        TBody = Trim(TBody)
                    Loop While TBody.EndsWith(",")
                    PrintLine(TSendFileName, TBody)
                Else
                    PrintLine(TSendFileName, Linearray(A)) 'normal one line only
                End If
            End If
            If Mid(LCase(Linearray(A)), 1, 3) = "cc:" Then
                ' Cc: lines are joined the same way as To: lines.
                TBody = Linearray(A) 'Cc: is more than 1 line
                TBody = Trim(TBody)
                If TBody.EndsWith(",") Then 'handles multiple toaddress
                    Do
                        A = A + 1
                        TBody = TBody & Linearray(A).Replace(vbTab, " ")
                        TBody = Trim(TBody)
                    Loop While TBody.EndsWith(",")
                    PrintLine(TSendFileName, TBody)
                Else
                    PrintLine(TSendFileName, Linearray(A))
                End If
            End If
        Next
        '--------------------------------------------------------------------------------------
        TBody = ""
        ' Looks for the first Content-Type in the header block, starting at the second line; a
        ' text type ends the search with MixedPresent False.
        For A = 1 To Linearray.GetUpperBound(0) 'begining of mime
            If Len(Linearray(A)) = 0 Then
                Exit For
            End If
            If Mid(LCase(Linearray(A)), 1, 18) = "content-type: text" Then 'found text file
                TBody = Linearray(A)
                MixedPresent = False
                Exit For
            End If
            If Mid(LCase(Linearray(A)), 1, 23) = "content-type: multipart" Then
                TBody = "Multipart"
                ' Parameters split over lines ending with ";" are joined first, so a boundary
                ' given on a following line is still found.
                MixBound = Linearray(A) 'more than one line dont trust semicolens
                MixBound = Trim(MixBound)
                If MixBound.EndsWith(";") Then
                    Do
                        A = A + 1
                        MixBound = MixBound & Linearray(A).Replace(vbTab, " ")
                        MixBound = Trim(MixBound)
                    Loop While MixBound.EndsWith(";")
                End If
                MixedPresent = True
                ' Takes the text after the first =, removes one opening and one closing space or
                ' quote, then cuts at a semicolon. boundary="abc" gives --abc. With
                ' boundary="abc"; charset=x the opening quote goes, and cutting two characters
                ' back from the semicolon also drops the closing quote, again giving --abc.
                MixBound = Mid(MixBound, InStr(MixBound, "=", CompareMethod.Binary) + 1)
                If MixBound.StartsWith(" ") Or MixBound.StartsWith(Chr(34)) Then MixBound = Mid(MixBound, 2)
                If MixBound.EndsWith(" ") Or MixBound.EndsWith(Chr(34)) Then MixBound = MixBound.Remove(MixBound.Length - 1, 1)
                If InStr(MixBound, ";", CompareMethod.Binary) Then MixBound = Mid(MixBound, 1, InStr(MixBound, ";", CompareMethod.Binary) - 2)
                'replace semicolen drop one char
                MixBound = "--" & MixBound
                Exit For
            End If
        Next

        ' No Content-Type in the header block: if the search ran past the last line there was no
        ' empty line, so the mail goes raw; otherwise the whole body is taken as plain text.
        If TBody = "" Then
            If A = Linearray.GetUpperBound(0) + 1 Then
                MsgBox("Error reading E-Mail. BelvaRo will now display the E-mail in raw format", MsgBoxStyle.Critical, "BelvaRo Read Error")
                FileClose()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                RawSub(EmFolder, EFileName, WhoCalledMe)
                Exit Sub
            End If
            For A = 1 To Linearray.GetUpperBound(0) 'find blankline
                If Len(Linearray(A)) = 0 Then
                    Exit For
                End If
            Next
            If A = Linearray.GetUpperBound(0) + 1 Then 'If No Blank Message will be raw
                MsgBox("Error reading E-Mail. No Blank Line. BelvaRo will now display the E-mail in raw format", MsgBoxStyle.Critical, "BelvaRo Read Error")
                FileClose()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                RawSub(EmFolder, EFileName, WhoCalledMe)
                Exit Sub
            Else
                ' Starts at the empty line itself, so Email.txt keeps the blank separator that
                ' TextRead looks for between headers and body.
                For N = A To Linearray.GetUpperBound(0) 'print to file
                    PrintLine(TSendFileName, Linearray(N))
                Next
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                FileClose()
                ' Loaded only after FileClose, so every written line is on disk.
                BoatersMailFrm.MailHoldTxt.LoadFile(TempFolder & "email.txt", RichTextBoxStreamType.PlainText)
                ' Outbox and sent mail is read in READ-OUTBOX mode, which shows recipients instead
                ' of the sender; any caller other than READ fills the edit window.
                If WhoCalledMe = "READ" Then
                    If EmFolder = "outbox" Or EmFolder = "sent" Then
                        TextRead(ReadFrm.FromTxt, ReadFrm.SubjectTxt, ReadFrm.CcTxt, ReadFrm.ReadMailTxt, "READ-OUTBOX")
                    Else
                        TextRead(ReadFrm.FromTxt, ReadFrm.SubjectTxt, ReadFrm.CcTxt, ReadFrm.ReadMailTxt, "READ")
                    End If
                Else
                    TextRead(EdFwdRepFrm.ToTxt, EdFwdRepFrm.SubjectTxt, EdFwdRepFrm.CcTxt, EdFwdRepFrm.CreateMailTxt, "EDIT")
                End If
                Exit Sub
            End If
        End If
        If MixedPresent Then
            ' The first line exactly equal to the boundary opens the first part; lines before it
            ' are skipped.
            For A = 1 To Linearray.GetUpperBound(0) 'get Mixed Boundary
                If Linearray(A) = MixBound Then
                    Exit For
                End If
            Next
            If A = Linearray.GetUpperBound(0) + 1 Then 'If No Boundary came after body probably no att
                MsgBox("Error reading E-Mail. Boundary missing. BelvaRo will now display the E-mail in raw format", MsgBoxStyle.Critical, "BelvaRo Read Error")
                FileClose()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                RawSub(EmFolder, EFileName, WhoCalledMe)
                Exit Sub
            End If
            ' Each pass reads from the line after A. A line that starts none of the Content-Type
            ' prefixes below leaves N there, and A = N moves on by one line, so part headers
            ' before Content-Type are stepped over. Handled parts leave N on their ending
            ' delimiter, and the loop stops when that is the closing delimiter.
            Do Until MixBound & "--" = Linearray(N)
                N = A + 1
                If Mid(LCase(Linearray(N)), 1, 18) = "content-type: text" Then
                    ' A text part's body starts at its first empty line. That line and those up to
                    ' the next delimiter go to Email.txt, so several text parts are written one
                    ' after another.
                    For A = N + 1 To Linearray.GetUpperBound(0) 'find blankline after content-type: : text
                        If Len(Linearray(A)) = 0 Then
                            Exit For
                        End If
                    Next
                    If A = Linearray.GetUpperBound(0) + 1 Then
                        MsgBox("Error reading E-Mail. Missing Blank Line After Boundary. BelvaRo will now display the E-mail in raw format", MsgBoxStyle.Critical, "BelvaRo Read Error")
                        FileClose()
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        RawSub(EmFolder, EFileName, WhoCalledMe)
                        Exit Sub
                    End If
                    N = A
                    For A = N To Linearray.GetUpperBound(0)
                        If Linearray(A) = MixBound Or Linearray(A) = MixBound & "--" Then Exit For
                        PrintLine(TSendFileName, Linearray(A))
                    Next
                    If A = Linearray.GetUpperBound(0) + 1 Then
                        MsgBox("Error reading E-Mail. Boundary Missing. BelvaRo will now display the E-mail in raw format", MsgBoxStyle.Critical, "BelvaRo Read Error")
                        FileClose()
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        RawSub(EmFolder, EFileName, WhoCalledMe)
                        Exit Sub
                    End If
                    N = A
                End If
                ' A message part ends the parse: every remaining line, delimiters included, is
                ' copied to Email.txt, and decoding starts with the attachments found so far.
                If Mid(LCase(Linearray(N)), 1, 21) = "content-type: message" Then
                    For A = N + 1 To Linearray.GetUpperBound(0)
                        PrintLine(TSendFileName, Linearray(A))
                    Next
                    FileClose()
                    GoTo ForDecode
                End If
                If Mid(LCase(Linearray(N)), 1, 19) = "content-type: image" _
                Or Mid(LCase(Linearray(N)), 1, 25) = "content-type: application" Then
                    ' Each image or application part gets its own numbered temp file for its
                    ' encoded lines.
                    EFileNumber = FreeFile()
                    EMCnt = EMCnt + 1
                    FileOpen(EFileNumber, TempFolder & Trim(Str(EMCnt)) & ".txt", OpenMode.Output)
                    ' The Content-Disposition search starts at the Content-Type line and can run
                    ' past the part; finding none at all sends the mail raw.
                    For A = N To Linearray.GetUpperBound(0)
                        If Mid(LCase(Linearray(A)), 1, 20) = "content-disposition:" Then Exit For
                    Next
                    If A = Linearray.GetUpperBound(0) + 1 Then
                        MsgBox("Error reading E-Mail. Content-Disposition missing. BelvaRo will now display the E-mail in raw format", MsgBoxStyle.Critical, "BelvaRo Read Error")
                        FileClose()
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        RawSub(EmFolder, EFileName, WhoCalledMe)
                        Exit Sub
                    End If
                    N = A
                    ' Parameters continued on lines ending with ";" are joined so a filename on a
                    ' following line is found; N is then put back on the disposition line for the
                    ' blank-line search.
                    AttFileName = Linearray(N)
                    AttFileName = Trim(AttFileName) 'may be more than one line I don't trust semicolon fix
                    If AttFileName.EndsWith(";") Then
                        Do
                            N = N + 1
                            AttFileName = AttFileName & Linearray(N).Replace(vbTab, " ")
                            AttFileName = Trim(AttFileName)
                        Loop While AttFileName.EndsWith(";")
                    End If
                    N = A

                    ' Example: Content-Disposition: attachment; filename="a.jpg" gives a.jpg.
                    ' An opening quote is removed, and the name ends at its closing quote, so
                    ' parameters after it (filename="a.jpg"; size=100) are dropped.
                    TRecv = Mid(AttFileName, InStr(AttFileName, "=", CompareMethod.Binary) + 1)
                    If InStr(TRecv, Chr(34), CompareMethod.Binary) Then
                        If InStr(TRecv, Chr(34), CompareMethod.Binary) = 1 Then TRecv = Mid(TRecv, 2)
                        If InStr(TRecv, Chr(34), CompareMethod.Binary) Then TRecv = Mid(TRecv, 1, InStr(TRecv, Chr(34), CompareMethod.Binary) - 1)
                    End If
                    ' Only the bare file name is kept, so the file is written directly into the
                    ' temp folder.
                    TRecv = AttachmentName(TRecv)
                    ' The read window lists bare names, while the edit window lists full temp
                    ' paths, which the decode step later uses as they stand.
                    If WhoCalledMe = "READ" Then
                        ReadFrm.AttachedLst.Items.Add(TRecv)
                    Else
                        EdFwdRepFrm.AttachLst.Items.Add(DataDirPath & "\temp\" & TRecv)
                    End If
                    ' The encoded data begins after the first empty line past the disposition
                    ' header and ends at the next delimiter; those lines go to the numbered file.
                    For A = N + 1 To Linearray.GetUpperBound(0)
                        If Len(Linearray(A)) = 0 Then Exit For
                    Next
                    If A = Linearray.GetUpperBound(0) + 1 Then
                        MsgBox("Error reading E-Mail. Missing Blank Line After Boundary. BelvaRo will now display the E-mail in raw format", MsgBoxStyle.Critical, "BelvaRo Read Error")
                        FileClose()
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        RawSub(EmFolder, EFileName, WhoCalledMe)
                        Exit Sub
                    End If
                    N = A
                    For A = N + 1 To Linearray.GetUpperBound(0)
                        If Linearray(A) = MixBound Or Linearray(A) = MixBound & "--" Then Exit For
                        PrintLine(EFileNumber, Linearray(A))
                    Next
                    If A = Linearray.GetUpperBound(0) + 1 Then
                        MsgBox("Error reading E-Mail. No Blank Line after file att. BelvaRo will now display the E-mail in raw format", MsgBoxStyle.Critical, "BelvaRo Read Error")
                        FileClose()
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        RawSub(EmFolder, EFileName, WhoCalledMe)
                        Exit Sub
                    End If
                    FileClose(EFileNumber)
                    N = A
                End If
                ' The last line reached with no closing delimiter there leaves no line for the
                ' next pass to read, so the mail goes raw.
                If N = Linearray.GetUpperBound(0) + 1 OrElse (N = Linearray.GetUpperBound(0) AndAlso MixBound & "--" <> Linearray(N)) Then 'maybe more att
                    MsgBox("Error reading E-Mail. BelvaRo will now display the E-mail in raw format", MsgBoxStyle.Critical, "BelvaRo Read Error")
                    FileClose()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    RawSub(EmFolder, EFileName, WhoCalledMe)
                    Exit Sub
                End If
                A = N 'once thru this could be more than one image or note
            Loop
            ' Email.txt is closed before it is loaded below, also when no attachment closed it.
            FileClose(TSendFileName)
        Else  'RAW PRINT
            ' Single-part text mail: everything from the first empty line on is written unchanged,
            ' with no transfer decoding.
            For A = 1 To Linearray.GetUpperBound(0) 'find blankline
                If Len(Linearray(A)) = 0 Then
                    Exit For
                End If
            Next
            If A = Linearray.GetUpperBound(0) + 1 Then
                MsgBox("Error reading E-Mail. No Blank Line. BelvaRo will now display the E-mail in raw format", MsgBoxStyle.Critical, "BelvaRo Read Error")
                FileClose()
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                RawSub(EmFolder, EFileName, WhoCalledMe)
                Exit Sub
            Else
                For N = A To Linearray.GetUpperBound(0)
                    PrintLine(TSendFileName, Linearray(N))
                Next
                FileClose()
            End If
        End If

ForDecode:
        'READ file by file
        If EMCnt Then
            ' Files and list items pair by position because both were added once per attachment
            ' part, in the same order.
            For AttDataCnt = 1 To EMCnt 'Read/Decode File one by one a pass
                BoatersMailFrm.MailHoldTxt.LoadFile(TempFolder & Trim(Str(AttDataCnt)) & ".txt", RichTextBoxStreamType.PlainText)
                ChunkBody = BoatersMailFrm.MailHoldTxt.Text
                ' Convert.FromBase64String ignores line breaks and spaces, so the saved lines
                ' decode as one block.
                EMArray = DeCodeBase64(ChunkBody)
                ' Binary mode writes over a file without shortening it, so a file of the same
                ' name left in temp by an earlier mail is deleted first.
                If WhoCalledMe = "READ" Then
                    ' Option Strict Off lets the list item, typed Object, go into a string.
                    AttFileName = ReadFrm.AttachedLst.Items(AttDataCnt - 1)
                    EFileNumber = FreeFile()
                    If My.Computer.FileSystem.FileExists(TempFolder & AttFileName) Then Kill(TempFolder & AttFileName)
                    FileOpen(EFileNumber, TempFolder & AttFileName, OpenMode.Binary)
                    FilePut(EFileNumber, EMArray)
                Else
                    AttFileName = EdFwdRepFrm.AttachLst.Items(AttDataCnt - 1)
                    EFileNumber = FreeFile()
                    If My.Computer.FileSystem.FileExists(AttFileName) Then Kill(AttFileName)
                    FileOpen(EFileNumber, AttFileName, OpenMode.Binary)
                    FilePut(EFileNumber, EMArray)
                End If
                ' The attachment file is closed before the next one is opened.
                FileClose()
            Next
        End If
        'load the mail to the email.txt box
        BoatersMailFrm.MailHoldTxt.LoadFile(TempFolder & "email.txt", RichTextBoxStreamType.PlainText)
        If WhoCalledMe = "READ" Then
            If EmFolder = "outbox" Or EmFolder = "sent" Then
                TextRead(ReadFrm.FromTxt, ReadFrm.SubjectTxt, ReadFrm.CcTxt, ReadFrm.ReadMailTxt, "READ-OUTBOX")
            Else
                TextRead(ReadFrm.FromTxt, ReadFrm.SubjectTxt, ReadFrm.CcTxt, ReadFrm.ReadMailTxt, "READ")
            End If
        Else
            TextRead(EdFwdRepFrm.ToTxt, EdFwdRepFrm.SubjectTxt, EdFwdRepFrm.CcTxt, EdFwdRepFrm.CreateMailTxt, "EDIT")
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Fallback view that loads the original file as plain text from DataDirPath\EmFolder. In read
    ''' mode the parsed body box is hidden, the hold box is shown in its place and the attachment
    ''' list is disabled; otherwise the raw text goes into the edit window's body.
    ''' </summary>
    Public Sub RawSub(ByRef EmFolder As String, ByRef JbFileName As String, ByRef WhoCalledMe As String)
        If WhoCalledMe = "READ" Then 'this copy
            ReadFrm.ReadMailTxt.Visible = False
            ReadFrm.MailHoldTxt.LoadFile(DataDirPath & "\" & EmFolder & "\" & JbFileName, RichTextBoxStreamType.PlainText)
            ReadFrm.MailHoldTxt.Visible = True
            ReadFrm.AttachedLst.Enabled = False
        Else
            EdFwdRepFrm.CreateMailTxt.LoadFile(DataDirPath & "\" & EmFolder & "\" & JbFileName, RichTextBoxStreamType.PlainText)
        End If
    End Sub
    ''' <summary>
    ''' Removes any directory or drive part from a header file name: "C:\docs\a.jpg" gives "a.jpg"
    ''' and "../b.png" gives "b.png". A name with none of the three characters is returned
    ''' unchanged.
    ''' </summary>
    Private Function AttachmentName(ByVal Name As String) As String
        Dim k As Integer = Name.LastIndexOfAny(New Char() {"\"c, "/"c, ":"c})
        If k >= 0 Then Name = Name.Substring(k + 1)
        Return Name
    End Function
    ''' <summary>
    ''' Wraps Convert.ToBase64String; the result is a single line with no breaks.
    ''' </summary>
    Public Function EnCodeBase64(BinaryBuffer() As Byte) As String
        EnCodeBase64 = Convert.ToBase64String(BinaryBuffer)
    End Function
    ''' <summary>
    ''' Malformed base64 shows a message and returns a one-byte array instead of throwing, so the
    ''' caller still writes an attachment file, one byte long.
    ''' </summary>
    Public Function DeCodeBase64(ByVal StData As String) As Byte()
        Try
            Dim BData() As Byte = Convert.FromBase64String(StData)
            Return BData
        Catch ex As Exception
            MsgBox("Error in reading E-mail. The Attachment was not received correctly. BelvaRo will now display the E-Mail. Note the Attached file shown is not useable", MsgBoxStyle.Critical, "BelvaRo Attachment Format Error")
            Dim temp(0) As Byte
            Return temp
        End Try
    End Function
    Public Sub ShowError(ByVal ErrCode As Long, ByVal Msg As String)

    End Sub
End Module
