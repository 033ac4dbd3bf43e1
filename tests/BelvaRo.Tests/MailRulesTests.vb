Imports BelvaRo
Imports BelvaRo.My

''' <summary>
''' The rules that the mail jobs rest on: EmailSort's date forms, DecodeMime's raw fallbacks and
''' SendMail1's attachment limits.
''' </summary>
Public Class MailRulesTests
    ''' <summary>
    ''' Each inbox mail carries a different Date header form. The grid's date column is expected to
    ''' show all of them in the single form yyyy/MM/dd_HH:mm:ss.
    ''' </summary>
    <Fact>
    Public Sub EmailSortShowsEachDateFormAndDatesAnUndatedMail()
        ResetData()
        WriteSettings("DIRECT")
        PutMail("inbox", 1, "winlink@x", "A", "1", "Date: Wed, 05 Mar 2003 15:22:11")
        PutMail("inbox", 2, "unix@x", "B", "2", "Date: Wed Mar  5 15:22:11 2003")
        ' This form has no seconds, so 15:22 shows as 15:22:00.
        PutMail("inbox", 3, "bbs@x", "C", "3", "Date: 05-Mar 15:22 2003")
        PutMail("inbox", 4, "rfc@x", "D", "4", "Date: 05 Mar 2003 15:22:11 +0000")
        ' The program's own form keeps only minutes: "2003/03/05_15:22:11" is shown as
        ' "2003/03/05_15:22:00".
        PutMail("inbox", 5, "own@x", "E", "5", "Date: 2003/03/05_15:22:11")
        ' With no Date line at all, the mail is expected to get one written into its file.
        PutMail("inbox", 6, "odd@x", "F", "6", "X-Date: none")
        Dim Main = StartMain()
        ' Maps each sender (cell 0) to its shown date (cell 2), so every form can be checked by
        ' sender.
        Dim Shown = Main.Data1.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(R) CStr(R.Cells(0).Value), Function(R) CStr(R.Cells(2).Value))
        Assert.Equal("2003/03/05_15:22:11", Shown("winlink@x"))
        Assert.Equal("2003/03/05_15:22:11", Shown("unix@x"))
        Assert.Equal("2003/03/05_15:22:00", Shown("bbs@x"))
        Assert.Equal("2003/03/05_15:22:11", Shown("rfc@x"))
        Assert.Equal("2003/03/05_15:22:00", Shown("own@x"))
        ' The undated file is rewritten to start with "SP ", a new "Date: " line and "BelvaRo",
        ' and its shown date begins with today's UTC date.
        Dim Dated = File.ReadAllLines(DataFile("inbox", "6.bmf"))
        Assert.Equal({"SP ", "Date: ", "BelvaRo"}, {Dated(0), Dated(1).Substring(0, 6), Dated(2)})
        Assert.Equal(Date.UtcNow.ToString("yyyy/MM/dd"), Shown("odd@x").Substring(0, 10))
    End Sub

    <Fact>
    Public Sub DecodeMimeShowsAMailWithoutToOrClosingBoundaryRaw()
        ResetData()
        WriteSettings("DIRECT")
        ' The first mail has no To line; the second is multipart but never closes its boundary
        ' with "--XYZ--".
        WriteLines(DataFile("inbox", "1.bmf"), "SP ", "From: alice@w0bbs", "Date: Wed, 05 Mar 2003 15:22:11", "Subject: Broken", "", "No recipient line.")
        WriteLines(DataFile("inbox", "2.bmf"), "SP ", "From: bob@w1bbs", "Date: Wed, 05 Mar 2003 15:22:11", "To: n0call@w0bbs", "Subject: Cut", "Content-type: multipart/mixed; boundary=""XYZ""", "",
            "--XYZ", "Content-type: text/plain", "", "First part.", "--XYZ", "Content-type: audio/basic", "", "UklGRg==")
        Dim Main = StartMain()
        ' Each row is selected alone before ReadFrm shows it, so the form reads exactly that mail.
        For Each Row As DataGridViewRow In Main.Data1.Rows
            Main.Data1.ClearSelection()
            Row.Selected = True
            Dim Said = AnswerMsgBox()
            Dim Read = MyProject.Forms.ReadFrm
            Read.Show()
            Assert.Equal("BelvaRo Read Error", Said(0))
            ' On failure the raw text goes to MailHoldTxt while the decoded view stays hidden.
            Assert.True(Read.MailHoldTxt.Visible)
            Assert.False(Read.ReadMailTxt.Visible)
            ' The cut mail's raw text is identified by its unterminated base64 part, the other by
            ' its body line.
            Assert.Contains(If(CStr(Row.Cells(1).Value) = "Cut", "UklGRg==", "No recipient line."), Read.MailHoldTxt.Text)
            Read.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub SendRefusesAnAttachmentOrAllAttachmentsOver60k()
        ResetData()
        WriteSettings("DIRECT")
        Dim Main = StartMain()
        ' New Byte(61440) holds 61441 bytes, one more than 60×1024 = 61440, so this file alone is
        ' over the limit.
        File.WriteAllBytes(DataFile("log", "big.bin"), New Byte(61440) {})
        ' The two files hold 40960 and 30720 bytes. Each is under 61440, but together they make
        ' 71680, so only the combined-total check can refuse them.
        File.WriteAllBytes(DataFile("log", "half1.bin"), New Byte(40959) {})
        File.WriteAllBytes(DataFile("log", "half2.bin"), New Byte(30719) {})
        Dim Said As New List(Of String)
        Dim StillOpen As Boolean
        WhenOpen("CreateMailFrm", Sub(Form)
                                      Dim Create = DirectCast(Form, CreateMailFrm)
                                      Create.ToTxt.Text = "alice@w0bbs"
                                      Create.SubjectTxt.Text = "Files"
                                      Create.CreateMailTxt.Text = "Two files."
                                      Create.AttachLst.Items.Add(DataFile("log", "big.bin"))
                                      Dim First = AnswerMsgBox()
                                      Create.SendCmd.PerformClick()
                                      Create.AttachLst.Items.Clear()
                                      Create.AttachLst.Items.Add(DataFile("log", "half1.bin"))
                                      Create.AttachLst.Items.Add(DataFile("log", "half2.bin"))
                                      Dim Second = AnswerMsgBox()
                                      Create.SendCmd.PerformClick()
                                      ' Item 1 of each captured box is its message text.
                                      Said.AddRange({First(1), Second(1)})
                                      ' Checked before disposing, this shows the refusals leave
                                      ' the form open; the empty outbox shows nothing was written.
                                      StillOpen = Not Create.IsDisposed
                                      Create.Dispose()
                                  End Sub)
        Main.NewMailMenu_Click(Nothing, Nothing)
        Assert.StartsWith("Attached file " & DataFile("log", "big.bin") & " is larger than 60k.", Said(0))
        Assert.StartsWith("The combined total of your attached files is larger than 60k.", Said(1))
        Assert.True(StillOpen)
        Assert.Empty(Directory.GetFiles(DataFile("outbox")))
    End Sub
End Class
