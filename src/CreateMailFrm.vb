' Composes one outgoing mail message and hands it to SendMail1, leaving the actual sending to that
' routine. Addresses are typed into the To and CC boxes or picked by name through the shared
' CreateMailAddFrm dialog, which is filled from AddBookFrm. Attachments are chosen with the file
' dialog that belongs to BoatersMailFrm. On send, each semicolon-separated entry without an "@" is
' treated as a name and swapped for the address at the same index in AddBookFrm.AddressLst, and a
' message number is built from GetMydate. The window bounds persist in My.Settings, and the four
' check boxes set the module-level SendWhat that other code reads.
Option Strict Off
Option Explicit On

Public Class CreateMailFrm
    ''' <summary>
    ''' Borrows the OpenFileDialog owned by BoatersMailFrm, so its options are set again on every
    ''' call rather than trusting whatever another caller left behind; browsing starts in the
    ''' application's own folder.
    ''' </summary>
    Private Sub AddAttachCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddAttachCmd.Click
        Dim Response As DialogResult

        BoatersMailFrm.OpenFileDialog1.ShowReadOnly = False
        BoatersMailFrm.OpenFileDialog1.Filter = "All Files (*.*)|*.*;"
        BoatersMailFrm.OpenFileDialog1.FilterIndex = 1
        BoatersMailFrm.OpenFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\"
        BoatersMailFrm.OpenFileDialog1.Title = "BelvaRo Mail Add Attachment Form"
        Response = BoatersMailFrm.OpenFileDialog1.ShowDialog

        ' Only Cancel is tested, so any other result goes on to add the chosen path.
        If Response = System.Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        ' A file in a mail folder is refused; a name that only contains one of the words, such as
        ' "absent.txt", is not.
        If Not InMailFolder(BoatersMailFrm.OpenFileDialog1.FileName) Then
            ' The full path becomes the list entry, and choosing the same file again adds a second
            ' entry.
            AttachLst.Items.Add(BoatersMailFrm.OpenFileDialog1.FileName)
        Else
            MsgBox("You cannot use an E-Mail message as an E-Mail file attachment. Please use the E-Mail Forward command instead.", MsgBoxStyle.Information, "BelvaRo")
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick names from the address book and appends them to the To box.
    ''' </summary>
    Private Sub AddBookCmd1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddBookCmd1.Click
        Dim I As Short
        ' CreateMailAddFrm is shared with the CC button, so both lists are emptied first;
        ' otherwise names left from the previous pick would be appended again.
        CreateMailAddFrm.PrimaryLst.Items.Clear()
        CreateMailAddFrm.NameLst.Items.Clear()
        AddSort()

        CreateMailAddFrm.GroupBox1.Text = "Primary Addressee"
        For I = 0 To AddBookFrm.NameLst.Items.Count - 1
            CreateMailAddFrm.NameLst.Items.Add(AddBookFrm.NameLst.Items.Item(I))
        Next
        ' ShowDialog blocks until the picker closes, and PrimaryLst then holds the names the user
        ' chose.
        CreateMailAddFrm.ShowDialog()
        ' If nothing was picked, the To box is left exactly as it was.
        If CreateMailAddFrm.PrimaryLst.Items.Count = 0 Then Exit Sub
        ' A separator is added only when the box already has text, so new names follow existing
        ' ones without producing a leading ";".
        If ToTxt.Text <> "" Then ToTxt.Text = ToTxt.Text & ";"
        For I = 0 To CreateMailAddFrm.PrimaryLst.Items.Count - 1
            ToTxt.Text = ToTxt.Text & CreateMailAddFrm.PrimaryLst.Items.Item(I)
            ' Inside this loop the count is at least one, so every name gets a trailing ";" and
            ' the last one is trimmed below.
            If CreateMailAddFrm.PrimaryLst.Items.Count > 0 Then ToTxt.Text = ToTxt.Text & ";"
        Next
        ' Example: the box holds "a@b", and the user picks Bob and Sue; the text becomes
        ' "a@b;Bob;Sue;" and then "a@b;Bob;Sue".
        If Microsoft.VisualBasic.Right(ToTxt.Text, 1) = ";" Then
            ToTxt.Text = Microsoft.VisualBasic.Left(ToTxt.Text, Len(ToTxt.Text) - 1)
        End If
    End Sub

    ''' <summary>
    ''' Same steps as the To picker, differing only in the group caption and the target box, which
    ''' here is CcTxt.
    ''' </summary>
    Private Sub AddBookCmd2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddBookCmd2.Click
        Dim I As Short
        CreateMailAddFrm.PrimaryLst.Items.Clear()
        CreateMailAddFrm.NameLst.Items.Clear()
        AddSort()
        CreateMailAddFrm.GroupBox1.Text = "Carbon Copy Addressee"
        For I = 0 To AddBookFrm.NameLst.Items.Count - 1
            CreateMailAddFrm.NameLst.Items.Add(AddBookFrm.NameLst.Items.Item(I))
        Next
        CreateMailAddFrm.ShowDialog()
        If CreateMailAddFrm.PrimaryLst.Items.Count = 0 Then Exit Sub
        If CcTxt.Text <> "" Then CcTxt.Text = CcTxt.Text & ";"
        For I = 0 To CreateMailAddFrm.PrimaryLst.Items.Count - 1
            CcTxt.Text = CcTxt.Text & CreateMailAddFrm.PrimaryLst.Items.Item(I)
            If CreateMailAddFrm.PrimaryLst.Items.Count > 0 Then CcTxt.Text = CcTxt.Text & ";"
        Next
        If Microsoft.VisualBasic.Right(CcTxt.Text, 1) = ";" Then
            CcTxt.Text = Microsoft.VisualBasic.Left(CcTxt.Text, Len(CcTxt.Text) - 1)
        End If
    End Sub
    Private Sub Cancmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CanCmd.Click
        Dim rspns As MsgBoxResult
        ' The Yes/No result is compared with vbYes, so only Yes discards the message.
        rspns = MsgBox("Are you sure that you want to cancel this E-Mail?" & vbCrLf & "Yes to Cancel" & vbCrLf & " No to continue writting E-Mail", vbYesNo)
        If rspns = vbYes Then
            ' Dispose ends the form without sending; the typed text and attachments are simply
            ' dropped.
            Me.Dispose()
        End If
    End Sub

    Private Sub CreateMailFrm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Location and size are saved only in the Normal state, so a maximized or minimized window
        ' does not overwrite the restore bounds. The state is saved unless minimized, so the form
        ' never opens unseen.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
            My.Settings.MyCreateLoc = Me.Location
            My.Settings.MyCreateSize = Me.Size
        End If
        If Me.WindowState <> System.Windows.Forms.FormWindowState.Minimized Then My.Settings.MyCreateState = Me.WindowState

        ' Emptying the fields on close means no draft text or attachment list is carried over by
        ' this form instance.
        ToTxt.Text = ""
        SubjectTxt.Text = ""
        CcTxt.Text = ""
        CreateMailTxt.Text = ""
        AttachLst.Items.Clear()
    End Sub

    Private Sub CreateMailFrm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Restore the saved location
        Me.Location = My.Settings.MyCreateLoc
        'Restore the saved size
        Me.Size = My.Settings.MyCreateSize
        Me.WindowState = My.Settings.MyCreateState
        ' With a signature, the body starts with a line holding one space, followed by the
        ' signature, so the typing area sits above it.
        If Signature <> "" Then CreateMailTxt.Text = " " & vbCrLf & Signature
        ' Each new message starts as personal; the check box handlers below overwrite SendWhat
        ' when another type is chosen.
        SendWhat = "SP "		'Set the type of message to personal
    End Sub

    ''' <summary>
    ''' Enforces a minimum size and switches between small and large fonts depending on whether the
    ''' form is normal or maximized; a minimized form is ignored.
    ''' </summary>
    Private Sub CreateMailFrm_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Dim msgfont As System.Drawing.Font
        If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Or Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            ' Setting Width or Height here raises Resize again, but that second pass finds the
            ' size at or above the minimum and changes nothing.
            If Me.Width < 578 Then
                Me.Width = 578
            End If
            If Me.Height < 377 Then
                Me.Height = 377
            End If
            ' Normal state uses 8 point text (9 for the message body), while maximized uses 12 (13
            ' for the body).
            If Me.WindowState = System.Windows.Forms.FormWindowState.Normal Then
                msgfont = ToTxt.Font
                ' Only the font name is carried over, so any bold or italic style on the control
                ' is replaced by a regular font of the new size.
                ToTxt.Font = New System.Drawing.Font(msgfont.Name, 8)
                msgfont = SubjectTxt.Font
                SubjectTxt.Font = New System.Drawing.Font(msgfont.Name, 8)
                msgfont = CcTxt.Font
                CcTxt.Font = New System.Drawing.Font(msgfont.Name, 8)
                msgfont = CreateMailTxt.Font
                CreateMailTxt.Font = New System.Drawing.Font(msgfont.Name, 9)
                msgfont = AttachLst.Font
                AttachLst.Font = New System.Drawing.Font(msgfont.Name, 8)
            Else
                msgfont = ToTxt.Font
                ToTxt.Font = New System.Drawing.Font(msgfont.Name, 12)
                msgfont = SubjectTxt.Font
                SubjectTxt.Font = New System.Drawing.Font(msgfont.Name, 12)
                msgfont = CcTxt.Font
                CcTxt.Font = New System.Drawing.Font(msgfont.Name, 12)
                msgfont = CreateMailTxt.Font
                CreateMailTxt.Font = New System.Drawing.Font(msgfont.Name, 13)
                msgfont = AttachLst.Font
                AttachLst.Font = New System.Drawing.Font(msgfont.Name, 12)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes attachments: the selected item when there is one, otherwise the whole list after
    ''' asking, except that a lone item goes without a prompt.
    ''' </summary>
    Private Sub RemAttachCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles RemAttachCmd.Click
        Dim rspns As Short
        If AttachLst.Items.Count = 0 Then Exit Sub
        ' With exactly one entry and no selection there is nothing to choose between, so it is
        ' cleared without asking.
        If AttachLst.SelectedIndex = -1 And AttachLst.Items.Count = 1 Then
            AttachLst.Items.Clear()
            Exit Sub
        End If
        If AttachLst.SelectedIndex = -1 Then
            ' The answer is held in a Short and compared with vbYes, which Option Strict Off
            ' allows.
            rspns = MsgBox("If you want to remove all items then answer yes. If you want to remove just one item then answer No.", vbYesNo, "BelvaRo")
            If rspns = vbYes Then
                AttachLst.Items.Clear()
            Else
                MsgBox("To remove one item you first have to click on that item. Please do so and try again.", MsgBoxStyle.Information, "BelvaRo")
            End If
            Exit Sub
        End If
        ' Reached only when an item is selected, so the index is valid.
        AttachLst.Items.RemoveAt(AttachLst.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Validates the form, splits and resolves the To and CC entries into 1-based arrays, builds
    ''' the message number and calls SendMail1; the form closes only when MsgNumb does not come back
    ''' as "No Good".
    ''' </summary>
    Private Sub SendCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SendCmd.Click
        Dim ToWhom As String
        Dim Date1 As String
        Dim Mydate As String
        Dim AddEmail As String
        Dim msgnumb As String
        Dim ccemail As String
        ToWhom = "" : msgnumb = "" : ccemail = ""
        ' Every early exit below sets the cursor back to Arrow, so any new exit path must do the
        ' same.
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
            Dim Response As Short
            Response = MsgBox("This message does not have a Subject. Would you like to supply a subject?", MsgBoxStyle.YesNo, "BelvaRo Create Mail")
            ' Yes returns to the form so a subject can be typed; No goes on and sends with an
            ' empty subject.
            If Response = MsgBoxResult.Yes Then
                Me.Cursor = Cursors.Arrow
                Exit Sub
            End If
        End If

        ' The name lookups below rely on AddBookFrm.NameLst and AddressLst sharing indexes, so
        ' AddSort is called before any lookup reads them.
        AddSort()
        Dim Emails() As String = Nothing
        Dim CCEmails() As String = Nothing
        Dim I As Short
        Dim Found As Boolean
        Dim Wrkstr As String
        ' Four branches: one or several To entries, each with or without a CC entry; each branch
        ' ends in the same SendMail1 call.
        If InStr(ToTxt.Text, ";") = 0 Then  'Only one to address
            Wrkstr = CcTxt.Text
            Select Case Wrkstr
                Case ""  'No CC address
                    ' The name match ignores case, and the loop does not stop at the first hit, so
                    ' with duplicate names the address of the last one wins.
                    If InStr(ToTxt.Text, "@") = 0 Then 'if it is not an Email address then find it in address book
                        For I = 0 To AddBookFrm.NameLst.Items.Count - 1
                            If UCase(ToTxt.Text) = UCase(AddBookFrm.NameLst.Items.Item(I)) Then
                                ToWhom = AddBookFrm.AddressLst.Items.Item(I)
                            End If
                        Next
                        If ToWhom = "" Then
                            MsgBox("Invalid To address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                            Me.Cursor = Cursors.Arrow
                            Exit Sub
                        End If
                    Else
                        ToWhom = ToTxt.Text
                    End If
                    ' The arrays are used from index 1; element 0 is left empty.
                    ReDim Emails(1)
                    Emails(1) = ToWhom
                    Date1 = GetSendDate()
                    Mydate = GetMydate()
                    ' AddEmail takes what follows the first "_" in Mydate; for "ab/cd_ef:gh" it is
                    ' "ef:gh UTC".
                    AddEmail = Mid(Mydate, InStr(Mydate, "_") + 1) & " UTC"
                    ' MsgNumb keeps every character except "/", "_" and ":", so "ab/cd_ef:gh"
                    ' gives "abcdefgh"; it starts empty from the first line of the method.
                    For I = 1 To Len(Mydate)
                        If Mid(Mydate, I, 1) <> "/" And Mid(Mydate, I, 1) <> "_" And Mid(Mydate, I, 1) <> ":" Then
                            MsgNumb = MsgNumb & Mid(Mydate, I, 1)
                        End If
                    Next
                    ' When there is no CC, a one-slot array holding an empty string is passed
                    ' instead of nothing.
                    ReDim CCEmails(1)
                    CCEmails(1) = ""
                    Wrkstr = SubjectTxt.Text
                    SendMail1(Emails, Date1, MsgNumb, CCEmails, Wrkstr)
                Case Else
                    If InStr(ToTxt.Text, "@") = 0 Then 'if it is not an Email address then find it in address book
                        For I = 0 To AddBookFrm.NameLst.Items.Count - 1
                            If UCase(ToTxt.Text) = UCase(AddBookFrm.NameLst.Items.Item(I)) Then
                                ToWhom = AddBookFrm.AddressLst.Items.Item(I)
                            End If
                        Next
                        If ToWhom = "" Then
                            MsgBox("Invalid To address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                            Me.Cursor = Cursors.Arrow
                            Exit Sub
                        End If
                    Else
                        ToWhom = ToTxt.Text
                    End If
                    ReDim Emails(1)
                    Emails(1) = ToWhom
                    ' A CC entry without ";" is resolved the same way as a single To entry, using
                    ' its own variable ccemail.
                    If InStr(CcTxt.Text, ";") = 0 Then 'CC address is not part of an array
                        If InStr(CcTxt.Text, "@") = 0 Then  'If it is not an E-Mail address then find it in the address book
                            For I = 0 To AddBookFrm.NameLst.Items.Count - 1
                                If UCase(CcTxt.Text) = UCase(AddBookFrm.NameLst.Items.Item(I)) Then
                                    ccemail = AddBookFrm.AddressLst.Items.Item(I)
                                End If
                            Next
                            If ccemail = "" Then
                                MsgBox("Invalid CC address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                                Me.Cursor = Cursors.Arrow
                                Exit Sub
                            End If
                        Else
                            ccemail = CcTxt.Text
                        End If
                        ReDim CCEmails(1)
                        CCEmails(1) = ccemail
                    Else
                        ' This first loop only counts separators: for "x;y;z" it stops with I = 2
                        ' and the text reduced to "z".
                        I = 0 : ccemail = CcTxt.Text
                        Do
                            I = I + 1
                            ccemail = Mid(ccemail, InStr(ccemail, ";") + 1)
                        Loop Until InStr(ccemail, ";") = 0
                        ReDim CCEmails(I + 1)
                        ccemail = CcTxt.Text : I = 0
                        Do
                            I = I + 1
                            ' Each pass takes the text before the first ";" and then drops it
                            ' together with the separator; pieces are not trimmed, so "x; y"
                            ' yields " y" with a leading space.
                            CCEmails(I) = Mid(ccemail, 1, InStr(ccemail, ";") - 1)
                            ccemail = Mid(ccemail, InStr(ccemail, ";") + 1)
                        Loop Until InStr(ccemail, ";") = 0
                        ' The text after the last separator is the final piece; a trailing ";"
                        ' makes it empty, and an empty piece has no "@" and must match a name or
                        ' the send stops.
                        CCEmails(I + 1) = ccemail
                        ' Found is reset for each entry that needs a lookup; entries containing
                        ' "@" are kept as typed and never change it.
                        Found = True
                        For I = 1 To UBound(CCEmails)
                            If InStr(CCEmails(I), "@") = 0 Then
                                Found = False
                                For J As Short = 0 To AddBookFrm.NameLst.Items.Count - 1
                                    If UCase(CCEmails(I)) = UCase(AddBookFrm.NameLst.Items.Item(J)) Then
                                        CCEmails(I) = AddBookFrm.AddressLst.Items.Item(J)
                                        Found = True
                                    End If
                                Next J
                                If Found = False Then
                                    MsgBox("Invalid CC address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                                    Me.Cursor = Cursors.Arrow
                                    Exit Sub
                                End If
                            End If
                        Next
                    End If

                    ' Clears MsgNumb before it is built, the same starting value the other
                    ' branches get from the first line of the method.
                    MsgNumb = ""
                    Date1 = GetSendDate()
                    Mydate = GetMydate()
                    AddEmail = Mid(Mydate, InStr(Mydate, "_") + 1) & " UTC"
                    For I = 1 To Len(Mydate)
                        If Mid(Mydate, I, 1) <> "/" And Mid(Mydate, I, 1) <> "_" And Mid(Mydate, I, 1) <> ":" Then
                            MsgNumb = MsgNumb & Mid(Mydate, I, 1)
                        End If
                    Next
                    Wrkstr = SubjectTxt.Text
                    SendMail1(Emails, Date1, MsgNumb, CCEmails, Wrkstr)
            End Select

        Else  'More then one To address
            ' Several To entries: they are split at ";" exactly as the CC list is, then each entry
            ' without an "@" is looked up.
            Select Case CcTxt.Text
                Case ""
                    I = 0 : ToWhom = ToTxt.Text
                    Do
                        I = I + 1
                        ToWhom = Mid(ToWhom, InStr(ToWhom, ";") + 1)
                    Loop Until InStr(ToWhom, ";") = 0
                    ' Example: "Bob;c@d" counts one separator, so Emails runs from 0 to 2, with
                    ' Emails(1) "Bob" and Emails(2) "c@d"; Bob is then replaced by his
                    ' address-book entry.
                    ReDim Emails(I + 1)
                    I = 0 : ToWhom = ToTxt.Text
                    Do
                        I = I + 1
                        Emails(I) = Mid(ToWhom, 1, InStr(ToWhom, ";") - 1)
                        ToWhom = Mid(ToWhom, InStr(ToWhom, ";") + 1)
                    Loop Until InStr(ToWhom, ";") = 0
                    Emails(I + 1) = ToWhom
                    Found = True
                    For I = 1 To UBound(Emails)
                        If InStr(Emails(I), "@") = 0 Then
                            Found = False
                            For J As Short = 0 To AddBookFrm.NameLst.Items.Count - 1
                                If UCase(Emails(I)) = UCase(AddBookFrm.NameLst.Items.Item(J)) Then
                                    Emails(I) = AddBookFrm.AddressLst.Items.Item(J)
                                    Found = True
                                End If
                            Next J
                            If Found = False Then
                                MsgBox("Invalid To address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                                Me.Cursor = Cursors.Arrow
                                Exit Sub
                            End If
                        End If
                    Next

                    ' No CC here, so the same one-empty-slot CC array as the single-address case
                    ' is passed.
                    ReDim CCEmails(1)
                    CCEmails(1) = ""
                    Date1 = GetSendDate()
                    Mydate = GetMydate()
                    AddEmail = Mid(Mydate, InStr(Mydate, "_") + 1) & " UTC"
                    For I = 1 To Len(Mydate)
                        If Mid(Mydate, I, 1) <> "/" And Mid(Mydate, I, 1) <> "_" And Mid(Mydate, I, 1) <> ":" Then
                            MsgNumb = MsgNumb & Mid(Mydate, I, 1)
                        End If
                    Next
                    Wrkstr = SubjectTxt.Text
                    SendMail1(Emails, Date1, MsgNumb, CCEmails, Wrkstr)
                ' Several To entries plus a CC: the To list is resolved first, so an invalid To
                ' entry is reported before any CC entry is checked.
                Case Else
                    I = 0 : ToWhom = ToTxt.Text
                    Do
                        I = I + 1
                        ToWhom = Mid(ToWhom, InStr(ToWhom, ";") + 1)
                    Loop Until InStr(ToWhom, ";") = 0
                    ReDim Emails(I + 1)
                    I = 0 : ToWhom = ToTxt.Text
                    Do
                        I = I + 1
                        Emails(I) = Mid(ToWhom, 1, InStr(ToWhom, ";") - 1)
                        ToWhom = Mid(ToWhom, InStr(ToWhom, ";") + 1)
                    Loop Until InStr(ToWhom, ";") = 0
                    Emails(I + 1) = ToWhom
                    Found = True
                    For I = 1 To UBound(Emails)
                        If InStr(Emails(I), "@") = 0 Then
                            Found = False
                            For J As Short = 0 To AddBookFrm.NameLst.Items.Count - 1
                                If UCase(Emails(I)) = UCase(AddBookFrm.NameLst.Items.Item(J)) Then
                                    Emails(I) = AddBookFrm.AddressLst.Items.Item(J)
                                    Found = True
                                End If
                            Next J
                            If Found = False Then
                                MsgBox("Invalid To address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                                Me.Cursor = Cursors.Arrow
                                Exit Sub
                            End If
                        End If
                    Next

                    ' The CC handling repeats the single-To branch step for step; a change to one
                    ' copy must be made in the other.
                    If InStr(CcTxt.Text, ";") = 0 Then 'CC address is not part of an array
                        If InStr(CcTxt.Text, "@") = 0 Then  'If it is not an E-Mail address then find it in the address book
                            For I = 0 To AddBookFrm.NameLst.Items.Count - 1
                                If UCase(CcTxt.Text) = UCase(AddBookFrm.NameLst.Items.Item(I)) Then
                                    ccemail = AddBookFrm.AddressLst.Items.Item(I)
                                End If
                            Next
                            If ccemail = "" Then
                                MsgBox("Invalid CC address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                                Me.Cursor = Cursors.Arrow
                                Exit Sub
                            End If
                        Else
                            ccemail = CcTxt.Text
                        End If
                        ReDim CCEmails(1)
                        CCEmails(1) = ccemail
                    Else
                        I = 0 : ccemail = CcTxt.Text
                        Do
                            I = I + 1
                            ccemail = Mid(ccemail, InStr(ccemail, ";") + 1)
                        Loop Until InStr(ccemail, ";") = 0
                        ReDim CCEmails(I + 1)
                        ccemail = CcTxt.Text : I = 0
                        Do
                            I = I + 1
                            CCEmails(I) = Mid(ccemail, 1, InStr(ccemail, ";") - 1)
                            ccemail = Mid(ccemail, InStr(ccemail, ";") + 1)
                        Loop Until InStr(ccemail, ";") = 0
                        CCEmails(I + 1) = ccemail
                        Found = True
                        For I = 1 To UBound(CCEmails)
                            If InStr(CCEmails(I), "@") = 0 Then
                                Found = False
                                For J As Short = 0 To AddBookFrm.NameLst.Items.Count - 1
                                    If UCase(CCEmails(I)) = UCase(AddBookFrm.NameLst.Items.Item(J)) Then
                                        CCEmails(I) = AddBookFrm.AddressLst.Items.Item(J)
                                        Found = True
                                    End If
                                Next J
                                If Found = False Then
                                    MsgBox("Invalid CC address. Please correct and try again. Your E-Mail has not been sent.", MsgBoxStyle.Critical, "BelvaRo")
                                    Me.Cursor = Cursors.Arrow
                                    Exit Sub
                                End If
                            End If
                        Next
                    End If

                    Date1 = GetSendDate()
                    Mydate = GetMydate()
                    AddEmail = Mid(Mydate, InStr(Mydate, "_") + 1) & " UTC"
                    For I = 1 To Len(Mydate)
                        If Mid(Mydate, I, 1) <> "/" And Mid(Mydate, I, 1) <> "_" And Mid(Mydate, I, 1) <> ":" Then
                            MsgNumb = MsgNumb & Mid(Mydate, I, 1)
                        End If
                    Next
                    Wrkstr = SubjectTxt.Text
                    SendMail1(Emails, Date1, MsgNumb, CCEmails, Wrkstr)
            End Select

        End If
        ' The cursor is restored whatever the send result was.
        Me.Cursor = Cursors.Arrow
        ' SendMail1 receives MsgNumb; when it reads "No Good" afterwards, the form stays open with
        ' its contents intact, otherwise EmailSort runs and the form is disposed.
        If MsgNumb <> "No Good" Then
            EmailSort()
            Me.Dispose()
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' The four send-type boxes act as one choice: ticking one clears the other three and sets
    ''' SendWhat, while unticking a box leaves SendWhat at its last value.
    ''' </summary>
    Private Sub SendPerCk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendPerCk.Click
        If SendPerCk.Checked = True Then
            SendBullCk.Checked = False
            SendWinCk.Checked = False
            SendGateCk.Checked = False
            ' The exact text, including the trailing space, is what is stored in SendWhat, so it
            ' must not be trimmed.
            SendWhat = "SP "
        End If
    End Sub
    Private Sub SendBullCk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendBullCk.Click
        If SendBullCk.Checked = True Then
            SendPerCk.Checked = False
            SendWinCk.Checked = False
            SendGateCk.Checked = False
            ' Bulletin type uses the same two-letter form with a trailing space as the personal
            ' type.
            SendWhat = "SB "
        End If
    End Sub
    Private Sub SendWinCk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendWinCk.Click
        If SendWinCk.Checked = True Then
            SendPerCk.Checked = False
            SendBullCk.Checked = False
            SendGateCk.Checked = False
            ' Unlike the two-letter codes, this value ends in a colon before its space.
            SendWhat = "SMTP: "
        End If
    End Sub
    Private Sub SendGateCk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SendGateCk.Click
        If SendGateCk.Checked = True Then
            SendPerCk.Checked = False
            SendBullCk.Checked = False
            SendWinCk.Checked = False
            ' This value has no trailing space, unlike the other three.
            SendWhat = "GATEWAY"
        End If
    End Sub
End Class
