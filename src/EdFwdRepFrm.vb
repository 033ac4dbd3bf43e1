''' <summary>
''' Form for editing an outgoing message, replying to a message, or forwarding one, with the mode
''' taken from the caption text EdCaptionTxt. On load it decodes the first selected row of
''' BoatersMailFrm's grid from the folder chosen by that form's radio buttons, then prepares the
''' body and attachment list for the mode. The address-book buttons append names picked in
''' CreateMailAddFrm to the To or CC box. SendCmd splits those boxes on semicolons and resolves
''' entries without "@" through the parallel NameLst and AddressLst of AddBookFrm, then hands the
''' arrays to SendMail2. The form shares BoatersMailFrm's file dialog, the global SendWhat and
''' WhereAmI values and the saved window settings, and it empties the data temp folder when it
''' closes.
''' </summary>
Public Class EdFwdRepFrm
    Private Sub AddAttachCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddAttachCmd.Click
        Dim ButtonPushed As System.Windows.Forms.DialogResult
        ' The open-file dialog belongs to BoatersMailFrm and is shared, so every property is set
        ' again here rather than relying on values left by an earlier use.
        With BoatersMailFrm
            .OpenFileDialog1.ShowReadOnly = False
            .OpenFileDialog1.Filter = "All Files (*.*)|*.*;"
            .OpenFileDialog1.FilterIndex = 1
            .OpenFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\"
            .OpenFileDialog1.Title = "BelvaRo Mail Add Attachment Form"
            ButtonPushed = .OpenFileDialog1.ShowDialog()
            ' Cancel leaves the attachment list as it was; any other result adds the chosen path.
            If ButtonPushed = DialogResult.Cancel Then Exit Sub
            ' Only a file in a mail folder is refused.
            If Not InMailFolder(.OpenFileDialog1.FileName) Then

                ' The full path is stored, and there is no duplicate check, so the same file can
                ' be listed twice.
                AttachLst.Items.Add(.OpenFileDialog1.FileName)
            Else

                MsgBox("You cannot use an E-Mail message as an E-Mail file attachment. Please use the E-Mail Forward command instead.", MsgBoxStyle.Information, "BelvaRo")
            End If
        End With
    End Sub


    ''' <summary>
    ''' AddBookCmd0 is the button beside the To box; AddBookCmd1 is the one beside the CC box.
    ''' </summary>
    Private Sub AddBookCmd0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddBookCmd0.Click
        ' Fills the picker with the address book names, shows it modally, then appends whatever
        ' ended up in its PrimaryLst to the To box.
        Dim i As Short
        ' Both picker lists are cleared first because CreateMailAddFrm is one shared instance and
        ' would otherwise still hold the previous pick.
        CreateMailAddFrm.PrimaryLst.Items.Clear()
        CreateMailAddFrm.NameLst.Items.Clear()
        AddSort()
        CreateMailAddFrm.GroupBox1.Text = "Primary Addressee"
        For i = 0 To AddBookFrm.NameLst.Items.Count - 1
            CreateMailAddFrm.NameLst.Items.Add(AddBookFrm.NameLst.Items.Item(i))
        Next i

        ' ShowDialog blocks until the picker closes; PrimaryLst then holds the chosen names, and
        ' an empty list leaves the To box untouched.
        CreateMailAddFrm.ShowDialog()

        If CreateMailAddFrm.PrimaryLst.Items.Count = 0 Then Exit Sub
        ' Existing To text gets a separator first, so new names are appended after the old ones
        ' instead of being joined to the last address.
        If ToTxt.Text <> "" Then ToTxt.Text = ToTxt.Text & ";"

        For i = 0 To CreateMailAddFrm.PrimaryLst.Items.Count - 1
            ToTxt.Text = ToTxt.Text & CreateMailAddFrm.PrimaryLst.Items.Item(i)
            If CreateMailAddFrm.PrimaryLst.Items.Count > 0 Then

                ToTxt.Text = ToTxt.Text & ";"
            End If

        Next i
        If Strings.Right(ToTxt.Text, 1) = ";" Then ToTxt.Text = Strings.Left(ToTxt.Text, Len(ToTxt.Text) - 1)

    End Sub


    ''' <summary>
    ''' Same flow as the To button, but the picked names are appended to the CC box and the picker's
    ''' group caption says carbon copy.
    ''' </summary>
    Private Sub AddBookCmd1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddBookCmd1.Click
        Dim i As Short
        CreateMailAddFrm.PrimaryLst.Items.Clear()
        CreateMailAddFrm.NameLst.Items.Clear()
        AddSort()
        CreateMailAddFrm.GroupBox1.Text = "Carbon Copy Addressee"
        For i = 0 To AddBookFrm.NameLst.Items.Count - 1

            CreateMailAddFrm.NameLst.Items.Add(AddBookFrm.NameLst.Items.Item(i))
        Next i
        CreateMailAddFrm.ShowDialog()
        If CreateMailAddFrm.PrimaryLst.Items.Count = 0 Then Exit Sub
        If CcTxt.Text <> "" Then CcTxt.Text = CcTxt.Text & ";"
        For i = 0 To CreateMailAddFrm.PrimaryLst.Items.Count - 1
            CcTxt.Text = CcTxt.Text & CreateMailAddFrm.PrimaryLst.Items.Item(i)
            If CreateMailAddFrm.PrimaryLst.Items.Count > 0 Then CcTxt.Text = CcTxt.Text & ";"
        Next i
        If Strings.Right(CcTxt.Text, 1) = ";" Then CcTxt.Text = Strings.Left(CcTxt.Text, Len(CcTxt.Text) - 1)
    End Sub

    Private Sub CanCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CanCmd.Click
        ' Dispose closes the form without sending; the FormClosing and FormClosed handlers still
        ' run, so settings are saved and the temp folder is emptied.
        Dispose()
    End Sub

    Private Sub CreateMailTxt_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles CreateMailTxt.MouseUp
        ' Integer division turns the MouseButtons flag into a small number: Left (&H100000) gives
        ' 1, Right (&H200000) gives 2, Middle (&H400000) gives 4. Only 2, the right button, is
        ' acted on.
        Dim button As Short = eventArgs.Button \ &H100000
        ' Dividing the modifier flags by &H10000 maps Shift to 1, Control to 2 and Alt to 4, added
        ' together when several are held.
        Dim shift As Short = Control.ModifierKeys \ &H10000

        If button = 2 Then
            ' The shared WhereAmI marker is set to this form before the menu items are enabled for
            ' the current selection, text and clipboard.
            WhereAmI = "EdfwdReply"

            If CreateMailTxt.SelectionLength <> 0 Then
                CutMenu.Enabled = True
                CopyMenu.Enabled = True
                DeleteMenu.Enabled = True
            Else
                CutMenu.Enabled = False
                CopyMenu.Enabled = False
                DeleteMenu.Enabled = False
            End If

            If CreateMailTxt.Text <> "" Then
                SelectMenu.Enabled = True
            Else
                SelectMenu.Enabled = False
            End If

            ' Paste is offered only when the clipboard holds text, which matches the test
            ' PasteMenu_Click makes again before pasting.
            If My.Computer.Clipboard.ContainsText = True Then
                PasteMenu.Enabled = True
            Else
                PasteMenu.Enabled = False
            End If

        End If

    End Sub

    Private Sub EdFwdRepFrm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Bounds are saved only in Normal state, so a maximized or minimized size never becomes
        ' the restore size. The state is saved unless minimized, so the form never opens unseen.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            My.Settings("MyEdLoc") = Me.Location
            My.Settings("MyEdSize") = Me.Size
        End If
        If Me.WindowState <> FormWindowState.Minimized Then My.Settings("MyEdState") = Me.WindowState

        ' The boxes and attachment list are emptied after the geometry is saved, so nothing from
        ' this message stays on the form once it is closed.
        ToTxt.Text = ""
        SubjectTxt.Text = ""
        CcTxt.Text = ""
        CreateMailTxt.Text = ""
        AttachLst.Items.Clear()
    End Sub

    Private Sub EdFwdRepFrm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Geometry is restored before anything else, and the minimum-size rule in the Resize
        ' handler still applies to the restored size.
        Me.Location = My.Settings("MyEdLoc")
        Me.Size = My.Settings("MyEdSize")
        Me.WindowState = My.Settings("MyEdState")

        ' The caption is the mode switch. Load and SendCmd compare Text with the exact strings
        ' "BelvaRo Reply Mail", "BelvaRo Forward Mail" and "BelvaRo Edit Out Going E-Mail".
        ' EdCaptionTxt must match one of them, or no mode rules apply.
        Me.Text = EdCaptionTxt
        ' If more than one radio button were checked, the last test wins; if none is checked,
        ' DirVar stays empty and the path holds two backslashes in a row.
        Dim DirVar As String = ""

        If BoatersMailFrm.InBoxDirRad.Checked = True Then DirVar = "inbox"
        If BoatersMailFrm.OutBoxDirRad.Checked = True Then DirVar = "outbox"
        If BoatersMailFrm.SentDirRad.Checked = True Then DirVar = "sent"
        If BoatersMailFrm.TrashDirRad.Checked = True Then DirVar = "trash"
        With BoatersMailFrm
            .MailHoldTxt.Text = ""
            ToTxt.Text = ""
            SubjectTxt.Text = ""
            CcTxt.Text = ""
            AttachLst.Items.Clear()

            ' The message file is named by the fourth cell of the row plus ".BMF" inside the
            ' chosen folder under DataDirPath, and DecodeMime is called in "EDIT" mode.
            For Each MailRow As DataGridViewRow In BoatersMailFrm.Data1.SelectedRows
                DecodeMime(DataDirPath & "\" & DirVar & "\" & MailRow.Cells(3).Value & ".BMF", DirVar, "EDIT")
                ' Exit For stops after the first selected row, so only one message is opened even
                ' when several rows are selected.
                Exit For
            Next
        End With

        ' In reply mode the attachment list is emptied after decoding, so a reply never carries
        ' the original attachments; forward and edit keep them.
        If Text = "BelvaRo Reply Mail" And AttachLst.Items.Count <> 0 Then
            AttachLst.Items.Clear()
        End If

        ' In a one-line If, the statement after the colon is also part of the Then, so only
        ' forward mode shows the send-type group and resets SendWhat to "SP ", the same value the
        ' SendPerCk box sets.
        If Text = "BelvaRo Forward Mail" Then GroupBox1.Visible = True : SendWhat = "SP "
        If Text <> "BelvaRo Edit Out Going E-Mail" Then
            ' For reply and forward the signature goes after the decoded body, and then a blank
            ' line and "Original Message" are put in front, giving an empty first line for the
            ' user's own text.
            If Signature <> "" Then CreateMailTxt.Text = CreateMailTxt.Text & vbNewLine & Signature
            CreateMailTxt.Text = vbNewLine & "Original Message" & vbNewLine & CreateMailTxt.Text
        End If
    End Sub

    Private Sub EdFwdRepFrm_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        ' Minimized is left out so that minimizing never forces the size back up to the minimum.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Or Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            ' Setting Width or Height here raises Resize again; the second pass finds the size
            ' within bounds and changes nothing, so there is no loop.
            If Me.Width < 815 Then Me.Width = 815
            If Me.Height < 525 Then Me.Height = 525

            ' Fonts keep their face and change size only: 8 points in a normal window and 12 when
            ' maximized. A new Font is built each time because Font objects are immutable.
            If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
                ToTxt.Font = New Font(ToTxt.Font.Name, 8)
                SubjectTxt.Font = New Font(SubjectTxt.Font.Name, 8)
                CcTxt.Font = New Font(CcTxt.Font.Name, 8)
                CreateMailTxt.Font = New Font(CreateMailTxt.Font.Name, 8)
                AttachLst.Font = New Font(AttachLst.Font.Name, 8)
            Else
                ToTxt.Font = New Font(ToTxt.Font.Name, 12)
                SubjectTxt.Font = New Font(SubjectTxt.Font.Name, 12)
                CcTxt.Font = New Font(CcTxt.Font.Name, 12)
                CreateMailTxt.Font = New Font(CreateMailTxt.Font.Name, 12)
                AttachLst.Font = New Font(AttachLst.Font.Name, 12)
            End If
        End If

    End Sub
    Private Sub EdFwdRepFrm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' This deletes every file in the temp folder, not only the ones this form made. Kill
        ' raises an error when no file matches the pattern, so an empty folder is left alone.
        If Dir(DataDirPath & "\temp\*.*") <> "" Then Kill(DataDirPath & "\temp\*.*")
    End Sub

    Private Sub RemAttachCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RemAttachCmd.Click
        ' Three cases follow: one unselected item is removed without asking; several unselected
        ' items prompt, where Yes clears all and No explains how to pick one; a selected item is
        ' removed alone.
        If AttachLst.Items.Count = 0 Then Exit Sub
        If AttachLst.SelectedIndex = -1 And AttachLst.Items.Count = 1 Then
            AttachLst.Items.Clear()
            Exit Sub
        ElseIf AttachLst.SelectedIndex = -1 Then
            Dim ans As Short = MsgBox("If you want to remove all items then answer yes. If you want to remove just one item then answer No.", MsgBoxStyle.YesNo, "BelvaRo")
            If ans = vbYes Then
                AttachLst.Items.Clear()
            Else
                MsgBox("To remove one item you first have to click on that item. Please do so and try again.", MsgBoxStyle.Information, "BelvaRo")
            End If
        Else
            AttachLst.Items.RemoveAt(AttachLst.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Validates the form, takes the mode from the caption, splits and resolves To and CC, builds a
    ''' stamp from GetMydate, then calls SendMail2. Each early exit puts the arrow cursor back,
    ''' because the wait cursor is set at the start.
    ''' </summary>
    Private Sub SendCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SendCmd.Click
        Dim Addy As String = ""
        Dim Addy2 As String = ""
        Dim FwdBuf As String = ""
        Dim FwdBuf2 As String = ""
        Dim SendToAddrCC() As String

        Me.Cursor = Cursors.WaitCursor
        If ToTxt.Text = "" Then
            MsgBox("You have to supply a To address. Please supply a To address and then click on the send button again.", MsgBoxStyle.Critical, "BelvaRo Create Mail")
            Me.Cursor = Cursors.Arrow
            Exit Sub
        End If
        If CreateMailTxt.Text = "" Then
            MsgBox("You have to supply a message. Please supply a message and then click on the send button again.", MsgBoxStyle.Critical, "BelvaRo Create Mail")
            Me.Cursor = Cursors.Arrow
            Exit Sub
        End If
        If SubjectTxt.Text = "" Then
            ' Only Yes stops the send so the user can add a subject; No sends with an empty
            ' subject.
            Dim ans As Short = MsgBox("This message does not have a Subject. Would you like to supply a subject?", MsgBoxStyle.YesNo, "BelvaRo Create Mail")
            If ans = vbYes Then
                Me.Cursor = Cursors.Arrow
                Exit Sub
            End If
        End If

        ' The mode passed to SendMail2 comes from the caption; if the caption matches none of the
        ' three strings, FwdBuf2 stays empty.
        If Text = "BelvaRo Edit Out Going E-Mail" Then FwdBuf2 = "EDIT"
        If Text = "BelvaRo Forward Mail" Then FwdBuf2 = "FORWARD"
        If Text = "BelvaRo Reply Mail" Then FwdBuf2 = "REPLY"

        ' AddSort runs before any lookup. Every lookup below assumes NameLst and AddressLst of
        ' AddBookFrm are parallel: name j pairs with address j.
        AddSort()

        Dim i As Short
        Dim j As Short
        ' Four branches: single or multiple To, each with empty or non-empty CC. The text of a
        ' single entry that holds no "@" is treated as a book name; an entry with "@" is used
        ' verbatim.
        If InStr(ToTxt.Text, ";") = 0 Then
            Select Case CcTxt.Text
                Case ""
                    Dim To1UP As String
                    If InStr(ToTxt.Text, "@") = 0 Then
                        For j = 0 To AddBookFrm.NameLst.Items.Count - 1
                            To1UP = UCase(ToTxt.Text)
                            ' Names are compared in upper case, so the match ignores case. The
                            ' loop never exits early, so if a name appears twice the address of
                            ' the last one wins.
                            If To1UP = UCase(AddBookFrm.NameLst.Items(j)) Then
                                Addy = AddBookFrm.AddressLst.Items(j)
                            End If
                        Next j
                        If Addy = "" Then
                            MsgBox("Invalid To address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                            Me.Cursor = Cursors.Arrow
                            Exit Sub
                        End If
                    Else
                        Addy = ToTxt.Text
                    End If

                    ' Address arrays are 1-based: index 0 is left empty and entries start at 1, in
                    ' every branch, before they are passed to SendMail2.
                    Dim SendToAddr(1) As String
                    SendToAddr(1) = Addy

                    Dim SendDate As String = GetSendDate()
                    Dim MyDate As String = GetMydate()
                    Dim SendDt As String = Mid(MyDate, InStr(MyDate, "_") + 1) & " UTC"
                    ' Addy2 is MyDate with every "/", "_" and ":" removed, so text like
                    ' "ab/cd_ef:gh" becomes "abcdefgh". It is passed to SendMail2 and tested again
                    ' after the send.
                    For i = 1 To Len(MyDate)
                        If Mid(MyDate, i, 1) <> "/" And Mid(MyDate, i, 1) <> "_" And Mid(MyDate, i, 1) <> ":" Then
                            Addy2 = Addy2 & Mid(MyDate, i, 1)
                        End If
                    Next i

                    ' With no CC the array still has a slot 1, holding an empty string, so
                    ' SendMail2 always gets a 1-based array of at least two elements.
                    ReDim SendToAddrCC(1)
                    SendToAddrCC(1) = ""
                    SendMail2(SendToAddr, SendDate, Addy2, SendToAddrCC, SubjectTxt.Text, FwdBuf2)

                Case Else
                    Dim To1UP As String
                    If InStr(ToTxt.Text, "@") = 0 Then
                        For j = 0 To AddBookFrm.NameLst.Items.Count - 1
                            To1UP = UCase(ToTxt.Text)
                            If To1UP = UCase(AddBookFrm.NameLst.Items(j)) Then
                                Addy = AddBookFrm.AddressLst.Items(j)
                            End If
                        Next j
                        If Addy = "" Then
                            MsgBox("Invalid To address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                            Me.Cursor = Cursors.Arrow
                            Exit Sub
                        End If
                    Else
                        Addy = ToTxt.Text
                    End If

                    Dim SendToAddr(1) As String
                    SendToAddr(1) = Addy
                    ' The CC box is split the same way as To: a single entry is looked up or taken
                    ' verbatim, while a list separated by ";" is split into a 1-based array and
                    ' each entry without "@" is resolved in place.
                    If InStr(CcTxt.Text, ";") = 0 Then
                        If InStr(CcTxt.Text, "@") = 0 Then
                            For j = 0 To AddBookFrm.NameLst.Items.Count - 1
                                Dim CC1UP As String = UCase(CcTxt.Text)
                                If CC1UP = UCase(AddBookFrm.NameLst.Items(j)) Then
                                    FwdBuf = AddBookFrm.AddressLst.Items(j)
                                End If
                            Next j
                            If FwdBuf = "" Then
                                MsgBox("Invalid CC address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                                Me.Cursor = Cursors.Arrow
                                Exit Sub
                            End If
                        Else
                            FwdBuf = CcTxt.Text
                        End If

                        ReDim SendToAddrCC(1)
                        SendToAddrCC(1) = FwdBuf
                    Else
                        ' The first pass only counts separators. For "a;b;c" the loop runs twice,
                        ' leaving "c", so ItemNum is 2.
                        Dim ItemNum As Short = 0
                        FwdBuf = CcTxt.Text
                        Do
                            ItemNum = ItemNum + 1
                            FwdBuf = Mid(FwdBuf, InStr(FwdBuf, ";") + 1)
                        Loop While InStr(FwdBuf, ";") <> 0

                        ' ReDim to ItemNum + 1 gives indices 0 to 3 for "a;b;c", one slot per
                        ' entry from 1 up, with slot 0 unused.
                        ReDim SendToAddrCC(ItemNum + 1)
                        FwdBuf = CcTxt.Text
                        ItemNum = 0
                        ' The second pass stores the text before each ";" and cuts it off, so
                        ' slots 1 and 2 get "a" and "b"; the line after the loop stores the
                        ' remaining "c" in slot 3.
                        Do
                            ItemNum = ItemNum + 1
                            SendToAddrCC(ItemNum) = Mid(FwdBuf, 1, InStr(FwdBuf, ";") - 1)
                            FwdBuf = Mid(FwdBuf, InStr(FwdBuf, ";") + 1)
                        Loop While InStr(FwdBuf, ";") <> 0
                        SendToAddrCC(ItemNum + 1) = FwdBuf

                        Dim GoodCC As Boolean = True
                        For j = 1 To UBound(SendToAddrCC)

                            ' GoodCC is set False only for entries needing a lookup and set back
                            ' True on a match, so the first unknown name stops the whole send
                            ' before SendMail2 is reached.
                            If InStr(SendToAddrCC(j), "@") = 0 Then
                                GoodCC = False
                                For i = 0 To AddBookFrm.NameLst.Items.Count - 1
                                    Dim CC1UP As String = UCase(SendToAddrCC(j))
                                    If CC1UP = UCase(AddBookFrm.NameLst.Items(i)) Then
                                        SendToAddrCC(j) = AddBookFrm.AddressLst.Items(i)
                                        GoodCC = True
                                    End If
                                Next i
                                If GoodCC = False Then
                                    MsgBox("Invalid CC address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                                    Me.Cursor = Cursors.Arrow
                                    Exit Sub
                                End If
                            End If
                        Next j
                    End If

                    Addy2 = ""

                    Dim SendDate As String = GetSendDate()
                    Dim MyDate As String = GetMydate()
                    Dim SendDt As String = Mid(MyDate, InStr(MyDate, "_") + 1) & " UTC"
                    For i = 1 To Len(MyDate)
                        If Mid(MyDate, i, 1) <> "/" And Mid(MyDate, i, 1) <> "_" And Mid(MyDate, i, 1) <> ":" Then
                            Addy2 = Addy2 & Mid(MyDate, i, 1)
                        End If
                    Next i

                    SendMail2(SendToAddr, SendDate, Addy2, SendToAddrCC, SubjectTxt.Text, FwdBuf2)
            End Select
        Else
            Select Case CcTxt.Text
                Case ""
                    ' Several To addresses are split with the same two-pass count-then-fill method
                    ' used for CC, and each entry without "@" is swapped for its book address.
                    Dim ItemNum As Short = 0
                    Addy = ToTxt.Text
                    Do
                        ItemNum = ItemNum + 1
                        Addy = Mid(Addy, InStr(Addy, ";") + 1)
                    Loop While InStr(Addy, ";") <> 0
                    Dim SendToAddr(ItemNum + 1) As String

                    ItemNum = 0
                    Addy = ToTxt.Text
                    Do
                        ItemNum = ItemNum + 1
                        SendToAddr(ItemNum) = Mid(Addy, 1, InStr(Addy, ";") - 1)
                        Addy = Mid(Addy, InStr(Addy, ";") + 1)
                    Loop While InStr(Addy, ";") <> 0
                    SendToAddr(ItemNum + 1) = Addy

                    Dim GoodTo As Boolean = True
                    For i = 1 To UBound(SendToAddr)
                        If InStr(SendToAddr(i), "@") = 0 Then
                            GoodTo = False
                            For j = 0 To AddBookFrm.NameLst.Items.Count - 1
                                Dim To1UP As String = UCase(SendToAddr(i))
                                If To1UP = UCase(AddBookFrm.NameLst.Items(j)) Then
                                    SendToAddr(i) = AddBookFrm.AddressLst.Items(j)
                                    GoodTo = True
                                End If
                            Next j
                            ' One unknown name among the To entries cancels the whole send;
                            ' entries already resolved are not sent.
                            If GoodTo = False Then
                                MsgBox("Invalid To address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                                Me.Cursor = Cursors.Arrow
                                Exit Sub
                            End If
                        End If
                    Next i

                    ReDim SendToAddrCC(1)
                    SendToAddrCC(1) = ""

                    Dim SendDate As String = GetSendDate()
                    Dim MyDate As String = GetMydate()
                    Dim SendDt As String = Mid(MyDate, InStr(MyDate, "_") + 1) & " UTC"
                    For i = 1 To Len(MyDate)
                        If Mid(MyDate, i, 1) <> "/" And Mid(MyDate, i, 1) <> "_" And Mid(MyDate, i, 1) <> ":" Then
                            Addy2 = Addy2 & Mid(MyDate, i, 1)
                        End If
                    Next i

                    SendMail2(SendToAddr, SendDate, Addy2, SendToAddrCC, SubjectTxt.Text, FwdBuf2)

                Case Else
                    Dim ItemNum As Short = 0
                    Addy = ToTxt.Text
                    Do
                        ItemNum = ItemNum + 1
                        Addy = Mid(Addy, InStr(Addy, ";") + 1)
                    Loop While InStr(Addy, ";") <> 0
                    Dim SendToAddr(ItemNum + 1) As String

                    ItemNum = 0
                    Addy = ToTxt.Text
                    Do
                        ItemNum = ItemNum + 1
                        SendToAddr(ItemNum) = Mid(Addy, 1, InStr(Addy, ";") - 1)
                        Addy = Mid(Addy, InStr(Addy, ";") + 1)
                    Loop While InStr(Addy, ";") <> 0
                    SendToAddr(ItemNum + 1) = Addy

                    Dim GoodTo As Boolean = True
                    For i = 1 To UBound(SendToAddr)
                        If InStr(SendToAddr(i), "@") = 0 Then
                            GoodTo = False
                            For j = 0 To AddBookFrm.NameLst.Items.Count - 1
                                Dim To1UP As String = UCase(SendToAddr(i))
                                If To1UP = UCase(AddBookFrm.NameLst.Items(j)) Then
                                    SendToAddr(i) = AddBookFrm.AddressLst.Items(j)
                                    GoodTo = True
                                End If
                            Next j
                            If GoodTo = False Then
                                MsgBox("Invalid To address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                                Me.Cursor = Cursors.Arrow
                                Exit Sub
                            End If
                        End If
                    Next i

                    ' CC handling in this branch repeats the single-To branch, using ItemNum2
                    ' because ItemNum is already declared in this Case block.
                    If InStr(CcTxt.Text, ";") = 0 Then
                        If InStr(CcTxt.Text, "@") = 0 Then
                            For j = 0 To AddBookFrm.NameLst.Items.Count - 1
                                Dim CC1UP As String = UCase(CcTxt.Text)
                                If CC1UP = UCase(AddBookFrm.NameLst.Items(j)) Then
                                    FwdBuf = AddBookFrm.AddressLst.Items(j)
                                End If
                            Next j
                            If FwdBuf = "" Then
                                MsgBox("Invalid CC address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "Belvaro")
                                Me.Cursor = Cursors.Arrow
                                Exit Sub
                            End If
                        Else
                            FwdBuf = CcTxt.Text
                        End If

                        ReDim SendToAddrCC(1)
                        SendToAddrCC(1) = FwdBuf

                    Else
                        Dim ItemNum2 As Short = 0
                        FwdBuf = CcTxt.Text
                        Do
                            ItemNum2 = ItemNum2 + 1
                            FwdBuf = Mid(FwdBuf, InStr(FwdBuf, ";") + 1)
                        Loop While InStr(FwdBuf, ";") <> 0
                        ReDim SendToAddrCC(ItemNum2 + 1)
                        FwdBuf = CcTxt.Text
                        ItemNum2 = 0
                        Do
                            ItemNum2 = ItemNum2 + 1
                            SendToAddrCC(ItemNum2) = Mid(FwdBuf, 1, InStr(FwdBuf, ";") - 1)
                            FwdBuf = Mid(FwdBuf, InStr(FwdBuf, ";") + 1)
                        Loop While InStr(FwdBuf, ";") <> 0
                        SendToAddrCC(ItemNum2 + 1) = FwdBuf

                        Dim GoodCC As Boolean = True
                        For i = 1 To UBound(SendToAddrCC)

                            If InStr(SendToAddrCC(i), "@") = 0 Then
                                GoodCC = False

                                For j = 0 To AddBookFrm.NameLst.Items.Count - 1
                                    Dim CC1UP As String = UCase(SendToAddrCC(i))
                                    If CC1UP = UCase(AddBookFrm.NameLst.Items(j)) Then
                                        SendToAddrCC(i) = AddBookFrm.AddressLst.Items(j)
                                        GoodCC = True
                                    End If

                                Next j

                                If GoodCC = False Then
                                    MsgBox("Invalid CC address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                                    Me.Cursor = Cursors.Arrow
                                    Exit Sub
                                End If
                            End If
                        Next i
                    End If

                    Dim SendDate As String = GetSendDate()
                    Dim MyDate As String = GetMydate()
                    Dim SendDt As String = Mid(MyDate, InStr(MyDate, "_") + 1) & " UTC"
                    For i = 1 To Len(MyDate)
                        If Mid(MyDate, i, 1) <> "/" And Mid(MyDate, i, 1) <> "_" And Mid(MyDate, i, 1) <> ":" Then
                            Addy2 = Addy2 & Mid(MyDate, i, 1)
                        End If
                    Next i

                    SendMail2(SendToAddr, SendDate, Addy2, SendToAddrCC, SubjectTxt.Text, FwdBuf2)
            End Select
        End If

        ' Addy2 is checked after SendMail2 returns; only when it is not "No Good" is EmailSort run
        ' and the form closed. Otherwise the form stays open with its contents.
        Me.Cursor = Cursors.Arrow
        If Addy2 <> "No Good" Then
            EmailSort()
            Dispose()
        End If
    End Sub

    Private Sub CutMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CutMenu.Click

        ' The clipboard is cleared before SetText, and the selection is removed only after the
        ' copy, so the cut text is never lost.
        If CreateMailTxt.SelectionLength <> 0 Then
            With My.Computer.Clipboard
                .Clear()
                .SetText(CreateMailTxt.SelectedText)
            End With
            CreateMailTxt.SelectedText = ""
        End If

    End Sub


    Private Sub CopyMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CopyMenu.Click

        If CreateMailTxt.SelectionLength <> 0 Then
            With My.Computer.Clipboard
                .Clear()
                .SetText(CreateMailTxt.SelectedText)
            End With
        End If

    End Sub


    Private Sub PasteMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PasteMenu.Click

        If My.Computer.Clipboard.ContainsText = True Then
            ' Assigning SelectedText replaces the current selection, or inserts at the caret when
            ' nothing is selected.
            CreateMailTxt.SelectedText = My.Computer.Clipboard.GetText
        End If

    End Sub


    Private Sub DeleteMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteMenu.Click

        If CreateMailTxt.SelectionLength <> 0 Then CreateMailTxt.SelectedText = ""

    End Sub


    Private Sub SelectMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectMenu.Click

        If CreateMailTxt.Text <> "" Then
            ' Selection starts at 0 and spans the full length, which selects all the text.
            CreateMailTxt.SelectionStart = 0
            CreateMailTxt.SelectionLength = Len(CreateMailTxt.Text)
        End If

    End Sub

    ''' <summary>
    ''' The four send-type boxes act as one group: checking one unchecks the other three and sets
    ''' the global SendWhat. Unchecking a box leaves SendWhat at its last value.
    ''' </summary>
    Private Sub SendPerCk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendPerCk.Click
        If SendPerCk.Checked = True Then
            SendBullCk.Checked = False
            SendWinCk.Checked = False
            SendGateCk.Checked = False
            SendWhat = "SP "
        End If
    End Sub

    Private Sub SendBullCk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendBullCk.Click
        If SendBullCk.Checked = True Then
            SendPerCk.Checked = False
            SendWinCk.Checked = False
            SendGateCk.Checked = False
            SendWhat = "SB "
        End If
    End Sub

    Private Sub SendWinCk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendWinCk.Click
        If SendWinCk.Checked = True Then
            SendPerCk.Checked = False
            SendBullCk.Checked = False
            SendGateCk.Checked = False
            ' Each SendWhat value is kept exactly as written, including the trailing space in "SP
            ' ", "SB " and "SMTP: ", and none after "GATEWAY".
            SendWhat = "SMTP: "
        End If
    End Sub

    Private Sub SendGateCk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendGateCk.Click
        If SendGateCk.Checked = True Then
            SendPerCk.Checked = False
            SendBullCk.Checked = False
            SendWinCk.Checked = False
            SendWhat = "GATEWAY"
        End If
    End Sub

End Class
