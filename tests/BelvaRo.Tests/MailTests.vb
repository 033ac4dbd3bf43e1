Imports BelvaRo
Imports BelvaRo.My

''' <summary>
''' The mail jobs of the main window, run through its menus and dialogs.
''' </summary>
Public Class MailTests
    ''' <summary>
    ''' Joins each row's cell values with "|" into one string, so a whole row can be compared in one
    ''' assertion.
    ''' </summary>
    Private Shared Function Rows(ByVal Main As BoatersMailFrm) As List(Of String)
        Return Main.Data1.Rows.Cast(Of DataGridViewRow).Select(Function(R) String.Join("|", R.Cells.Cast(Of DataGridViewCell).Select(Function(C) CStr(C.Value)))).ToList()
    End Function

    ''' <summary>
    ''' Selects that one row, as a click on it does.
    ''' </summary>
    Private Shared Sub Pick(ByVal Main As BoatersMailFrm, ByVal Index As Integer)
        ' Clearing first keeps the given row as the only selection.
        Main.Data1.ClearSelection()
        Main.Data1.Rows(Index).Selected = True
    End Sub

    ''' <summary>
    ''' Seeds two inbox mails, the second with an explicit date, and opens the main window on them.
    ''' </summary>
    Private Shared Function Start() As BoatersMailFrm
        ResetData()
        WriteSettings("DIRECT")
        PutMail("inbox", 1, "alice@w0bbs", "Weather", "Wind 15 knots.")
        PutMail("inbox", 2, "bob@w1bbs", "Fuel", "Need diesel.", "Date: 2003/03/06_10:11:12")
        Return StartMain()
    End Function

    <Fact>
    Public Sub ReadShowsSelectedMailAndSavesAttachment()
        ResetData()
        WriteSettings("DIRECT")
        ' A full multipart mail with a text part and a four-byte base64 attachment, closed by
        ' "--XYZ--" and "/EX".
        WriteLines(DataFile("inbox", "1.bmf"), "SP ", "BelvaRo", "From: alice@w0bbs", "Date: Wed, 05 Mar 2003 15:22:11", "To: n0call@w0bbs", "CC: carol@w2bbs", "Subject: Chart", "MIME-version: 1.0",
            "Content-type: multipart/mixed; boundary=""XYZ""", "", "--XYZ", "Content-type: text/plain; charset=US-ASCII", "", "See the chart.", "", "--XYZ", "Content-type: Application/Octet-stream;", " name=""chart.bin""",
            "Content-transfer-encoding: BASE64", "Content-disposition: attachment; filename=""chart.bin""; size=4", "", Convert.ToBase64String({1, 2, 3, 250}), "--XYZ--", "/EX")
        ' A multipart mail with no attachment.
        WriteLines(DataFile("inbox", "2.bmf"), "SP ", "BelvaRo", "From: bob@w1bbs", "Date: Wed, 05 Mar 2003 15:22:11", "To: n0call@w0bbs", "Subject: Fuel", "MIME-version: 1.0",
            "Content-type: multipart/mixed; boundary=""XYZ""", "", "--XYZ", "Content-type: text/plain; charset=US-ASCII", "", "Need diesel.", "--XYZ--", "/EX")
        ' Left in temp by an earlier mail with a larger attachment of the same name.
        File.WriteAllBytes(DataFile("temp", "chart.bin"), New Byte(9) {})
        ' The stale ten-byte chart.bin in temp must not leak into the save: the saved file is
        ' checked to hold exactly the four attached bytes.
        Dim Main = StartMain()
        Pick(Main, 0)
        Dim Shown As New List(Of String)
        WhenOpen("ReadFrm", Sub(Read)
                                Dim R = DirectCast(Read, ReadFrm)
                                Shown.AddRange({R.FromTxt.Text, R.CcTxt.Text, R.SubjectTxt.Text, R.ReadMailTxt.Text.Trim(), String.Join(",", R.AttachedLst.Items.Cast(Of String))})
                                ' The attachment is selected and double-clicked with the file
                                ' dialog pre-answered, which saves it to saved.bin.
                                R.AttachedLst.SelectedIndex = 0
                                AnswerFileDialog(DataFile("log", "saved.bin"))
                                Click(R.AttachedLst, "OnDoubleClick")
                                ' After setting the value to 1 and two scroll steps, the window
                                ' shows the second inbox mail. That mail is multipart with no
                                ' attachment, and only its body text is expected.
                                R.UpDown1.Value = 1
                                For Each Pass In {1, 2}
                                    Click(R.UpDown1, "OnScroll", New ScrollEventArgs(ScrollEventType.SmallIncrement, 1))
                                Next
                                Shown.Add(R.FromTxt.Text & "|" & R.ReadMailTxt.Text.Trim())
                                R.CloseCmd.PerformClick()
                            End Sub)
        ' A double click on the grid opens ReadFrm on the selected row, which runs the handler
        ' above.
        Click(Main.Data1, "OnDoubleClick")
        Assert.Equal({"alice@w0bbs", "carol@w2bbs", "Chart", "See the chart.", "chart.bin", "bob@w1bbs|Need diesel."}, Shown)
        Assert.Equal(New Byte() {1, 2, 3, 250}, File.ReadAllBytes(DataFile("log", "saved.bin")))
    End Sub

    <Fact>
    Public Sub CreateWritesOutboxMailThatReadShows()
        Dim Main = Start()
        Dim Attachment = DataFile("log", "presentation.bin")
        ' The 3000 bytes cycle 0–250 (I Mod 251), so the base64 round trip is checked on varied
        ' bytes.
        File.WriteAllBytes(Attachment, Enumerable.Range(0, 3000).Select(Function(I) CByte(I Mod 251)).ToArray())
        Dim Refused As List(Of String) = Nothing
        WhenOpen("CreateMailFrm", Sub(Form)
                                      Dim Create = DirectCast(Form, CreateMailFrm)
                                      Create.CreateMailTab.SelectedTab = Create.TabPage2
                                      ' Offering a stored mail file as an attachment is refused
                                      ' with a box whose text is checked; the binary file offered
                                      ' next is accepted.
                                      AnswerFileDialog(DataFile("inbox", "1.bmf"))
                                      Refused = AnswerMsgBox()
                                      Create.AddAttachCmd.PerformClick()
                                      AnswerFileDialog(Attachment)
                                      Create.AddAttachCmd.PerformClick()
                                      Create.CreateMailTab.SelectedTab = Create.TabPage1
                                      ' Two To addresses separated by ";" are shown in ReadFrm as
                                      ' "alice@w0bbs, bob@w1bbs".
                                      Create.ToTxt.Text = "alice@w0bbs;bob@w1bbs"
                                      Create.CcTxt.Text = "carol@w2bbs"
                                      Create.SubjectTxt.Text = "Chart"
                                      Create.CreateMailTxt.Text = "Here is the chart."
                                      Create.SendCmd.PerformClick()
                                  End Sub)
        Main.NewMailMenu_Click(Nothing, Nothing)
        Assert.StartsWith("You cannot use an E-Mail message as an E-Mail file attachment.", Refused(1))
        Click(Main.OutBoxDirRad)
        ' "alice@w0bbs|Chart" is 11 + 1 + 5 = 17 characters long, so the substring compares the
        ' sender and subject cells; cell 3 holds the file number, 8.
        Assert.Equal({"alice@w0bbs|Chart", "8"}, {Rows(Main)(0).Substring(0, 17), Main.Data1.Rows(0).Cells(3).Value})
        Pick(Main, 0)
        Dim Read = MyProject.Forms.ReadFrm
        Read.Show()
        Assert.Equal({"alice@w0bbs, bob@w1bbs", "carol@w2bbs", "Chart", "Here is the chart."}, {Read.FromTxt.Text, Read.CcTxt.Text, Read.SubjectTxt.Text, Read.ReadMailTxt.Text.Trim()})
        ' Showing the outbox mail decodes its attachment into temp, and the result must match the
        ' original bytes.
        Assert.Equal(File.ReadAllBytes(Attachment), File.ReadAllBytes(DataFile("temp", "presentation.bin")))
        ' The attachment header records type=Unknown for the .bin file, followed by the encoding
        ' and disposition lines.
        Assert.Contains(" name=""presentation.bin""; type=Unknown" & vbCrLf & "Content-transfer-encoding: BASE64" & vbCrLf & "Content-disposition: attachment; filename=""presentation.bin""", File.ReadAllText(DataFile("outbox", "8.bmf")))
    End Sub

    <Fact>
    Public Sub ReplyWritesOutboxMailToTheSender()
        Dim Main = Start()
        Pick(Main, 1)
        Dim Opened As String = Nothing
        WhenOpen("EdFwdRepFrm", Sub(Form)
                                    Dim Reply = DirectCast(Form, EdFwdRepFrm)
                                    Opened = Reply.ToTxt.Text & "|" & Reply.SubjectTxt.Text
                                    ' Four characters are selected before the right-button
                                    ' mouse-up, so the popup menu is attached and Cut is enabled.
                                    Reply.CreateMailTxt.Select(0, 4)
                                    Click(Reply.CreateMailTxt, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                                    Opened &= "|" & (Reply.CreateMailTxt.ContextMenuStrip Is Reply.PopMenu) & "|" & Reply.CutMenu.Enabled
                                    ' The reply text is put in front of the quoted original, which
                                    ' follows below "Original Message".
                                    Reply.CreateMailTxt.Text = "On my way." & Reply.CreateMailTxt.Text
                                    Reply.SendCmd.PerformClick()
                                End Sub)
        Main.ReplyMenu_Click(Nothing, Nothing)
        Assert.Equal("bob@w1bbs|Fuel|True|True", Opened)
        Dim Written = File.ReadAllText(DataFile("outbox", "8.bmf"))
        ' CRs are stripped so the line start compares on LF alone. The From line carries the own
        ' full address rather than the original sender's.
        Assert.StartsWith("SP " & vbLf & "BelvaRo" & vbLf & "From: N0CALL.#NCA.CA.USA.NOAM", Written.Replace(vbCr, ""))
        Assert.Contains("To: bob@w1bbs", Written)
        Assert.Contains("On my way." & vbCrLf & "Original Message" & vbCrLf & "Need diesel.", Written)
    End Sub

    <Fact>
    Public Sub ForwardWritesOutboxMailToTheNewAddress()
        Dim Main = Start()
        Pick(Main, 0)
        WhenOpen("EdFwdRepFrm", Sub(Form)
                                    Dim Forward = DirectCast(Form, EdFwdRepFrm)
                                    ' Only the address is changed; the subject and quoted body
                                    ' come from the original mail.
                                    Forward.ToTxt.Text = "dave@w3bbs"
                                    Forward.SendCmd.PerformClick()
                                End Sub)
        Main.ForwardMenu_Click(Nothing, Nothing)
        Dim Written = File.ReadAllText(DataFile("outbox", "8.bmf"))
        Assert.Contains("To: dave@w3bbs", Written)
        Assert.Contains("Subject: Weather", Written)
        Assert.Contains("Original Message" & vbCrLf & "Wind 15 knots.", Written)
    End Sub

    <Fact>
    Public Sub EditRewritesTheSelectedOutboxMail()
        Dim Main = Start()
        PutMail("outbox", 3, "n0call@w0bbs", "Draft", "First words.")
        ' As a WinLink mail created before leaves it.
        Boaters.SendWhat = "SMTP: "
        Click(Main.OutBoxDirRad)
        Pick(Main, 0)
        WhenOpen("EdFwdRepFrm", Sub(Form)
                                    Dim Edit = DirectCast(Form, EdFwdRepFrm)
                                    Edit.CreateMailTxt.Text = Edit.CreateMailTxt.Text.Replace("First", "Better")
                                    Edit.SendCmd.PerformClick()
                                End Sub)
        Main.EditOutMailMenu_Click(Nothing, Nothing)
        ' Editing rewrites outbox mail 3 in place: no new number appears, and the header still
        ' begins with the SP and BelvaRo lines.
        Assert.Equal({"3"}, Directory.GetFiles(DataFile("outbox")).Select(Function(F) Path.GetFileNameWithoutExtension(F)))
        Assert.StartsWith("SP " & vbCrLf & "BelvaRo" & vbCrLf, File.ReadAllText(DataFile("outbox", "3.bmf")))
        Assert.Contains("Better words.", File.ReadAllText(DataFile("outbox", "3.bmf")))
    End Sub

    <Fact>
    Public Sub SaveCopiesTheMailToTheChosenFile()
        Dim Main = Start()
        Pick(Main, 1)
        AnswerFileDialog(DataFile("log", "fuel.txt"))
        Main.SaveMenu_Click(Nothing, Nothing)
        ' The saved file must match the inbox file text exactly.
        Assert.Equal(File.ReadAllText(DataFile("inbox", "2.bmf")), File.ReadAllText(DataFile("log", "fuel.txt")))
    End Sub

    <Fact>
    Public Sub DeleteMovesToTrashDeletesThereAndMoveRestores()
        Dim Main = Start()
        Pick(Main, 0)
        ' Deleting in the inbox moves the mail to the trash, leaving only the other mail in the
        ' grid.
        Main.DeleteMenu_Click(Nothing, Nothing)
        Assert.Equal({"bob@w1bbs"}, Main.Data1.Rows.Cast(Of DataGridViewRow).Select(Function(R) R.Cells(0).Value))
        Click(Main.TrashDirRad)
        Assert.Equal({"alice@w0bbs"}, Main.Data1.Rows.Cast(Of DataGridViewRow).Select(Function(R) R.Cells(0).Value))
        Pick(Main, 0)
        ' TLMOVE takes the trash mail back; the trash view empties and the inbox file 1.bmf exists
        ' again.
        Main.TLMOVE.PerformClick()
        Assert.Equal(0, Main.Data1.Rows.Count)
        Assert.True(File.Exists(DataFile("inbox", "1.bmf")))
        Click(Main.InBoxDirRad)
        Pick(Main, 1)
        Main.DeleteMenu_Click(Nothing, Nothing)
        Click(Main.TrashDirRad)
        Pick(Main, 0)
        ' Deleting while viewing the trash removes the file for good, leaving the trash folder
        ' empty.
        Main.DeleteMenu_Click(Nothing, Nothing)
        Assert.Empty(Directory.GetFiles(DataFile("trash")))
    End Sub

    <Fact>
    Public Sub SearchFindsMailAndOpensIt()
        Dim Main = Start()
        Dim Found As New List(Of String)
        WhenOpen("SearchFrm", Sub(Form)
                                  Dim Search = DirectCast(Form, SearchFrm)
                                  ' Two searches run back to back; Found ends up with a single
                                  ' result line, so after both only one entry is listed.
                                  Search.SearchTxt.Text = "DIESEL"
                                  Search.OkCmd.PerformClick()
                                  Search.SearchTxt.Text = "fuel"
                                  Search.OkCmd.PerformClick()
                                  Found.AddRange(Search.SearchResultsLst.Items.Cast(Of String))
                                  Search.SearchResultsLst.SelectedIndex = 0
                                  WhenOpen("ReadFrm", Sub(Read)
                                                          Found.Add(DirectCast(Read, ReadFrm).ReadMailTxt.Text.Trim())
                                                          Read.Dispose()
                                                      End Sub)
                                  ' Double-clicking the result opens ReadFrm on the found mail,
                                  ' whose body is the last entry in Found.
                                  Click(Search.SearchResultsLst, "OnDoubleClick")
                                  Search.Dispose()
                              End Sub)
        Main.SearchMenu_Click(Nothing, Nothing)
        ' A result line is sender, subject and date separated by five spaces, with the date's
        ' seconds shown as 00.
        Assert.Equal({"bob@w1bbs     Fuel     2003/03/06_10:11:00", "Need diesel."}, Found)
    End Sub
End Class
