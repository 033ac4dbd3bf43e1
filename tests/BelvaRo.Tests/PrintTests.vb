Imports BelvaRo
Imports BelvaRo.My

''' <summary>
''' Printing through the program's PrintDocument to the stand-in printer (CUPS with its PDF queue,
''' started by stubs/printer/start), read back from the PDF it leaves in $HOME/PDF.
''' </summary>
Public Class PrintTests
    ''' <summary>
    ''' The printed PDFs are looked for in a "PDF" folder under the user profile.
    ''' </summary>
    Private Shared ReadOnly PdfFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    ''' <summary>
    ''' Runs the print and returns the text of the PDF that it leaves, page by page.
    ''' </summary>
    Private Shared Function PrintedPages(ByVal Print As Action) As String()
        ' Lists existing files first, so the new PDF is found as the set difference after
        ' printing.
        Dim Before = If(Directory.Exists(PdfFolder), Directory.GetFiles(PdfFolder), {})
        Print()
        ' Polls every 250 ms for up to 30 seconds, about 120 checks, and fails through
        ' Assert.NotNull if no PDF appears.
        Dim Deadline = Date.Now.AddSeconds(30)
        Dim Made As String = Nothing
        Do While Made Is Nothing AndAlso Date.Now < Deadline
            Threading.Thread.Sleep(250)
            If Directory.Exists(PdfFolder) Then Made = Directory.GetFiles(PdfFolder).Except(Before).FirstOrDefault()
        Loop
        Assert.NotNull(Made)
        ' The extra half second gives the new file time to finish being written before pdftotext
        ' reads it.
        Threading.Thread.Sleep(500)
        ' With "-", pdftotext writes the text to standard output.
        Dim Reader = Process.Start(New ProcessStartInfo("pdftotext", """" & Made & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim Text = Reader.StandardOutput.ReadToEnd()
        Reader.WaitForExit()
        ' pdftotext separates pages with a form feed (ChrW(12)); blank pieces are dropped, so only
        ' pages with text count.
        Return Text.Split(ChrW(12)).Where(Function(P) P.Trim() <> "").ToArray()
    End Function

    <Fact>
    Public Sub PrintScreenPrintsTheSessionText()
        ResetData()
        WriteSettings("DIRECT")
        Dim Main = StartMain()
        Main.PacketTextTxt.Text = "*** CONNECTED to N0BBS" & vbCrLf & "Hello from the print test"
        ' The dialog handler is set up inside the print action, just before the menu click that
        ' opens it.
        Dim Pages = PrintedPages(Sub()
                                     WhenOpen("PrintScreenFrm", Sub(Form)
                                                                    DirectCast(Form, PrintScreenFrm).PrintCmd.PerformClick()
                                                                    DirectCast(Form, PrintScreenFrm).CloseCmd.PerformClick()
                                                                End Sub)
                                     Main.PrintScreenMenu.PerformClick()
                                 End Sub)
        Assert.Single(Pages)
        Assert.Contains("Hello from the print test", Pages(0))
    End Sub

    <Fact>
    Public Sub LongTextIsCarriedOverPages()
        ResetData()
        WriteSettings("DIRECT")
        Dim Main = StartMain()
        ' 150 lines are more than one page can hold, forcing page breaks.
        Main.PacketTextTxt.Text = String.Join(vbCrLf, Enumerable.Range(1, 150).Select(Function(I) "Line " & I & " of the session"))
        Dim Pages = PrintedPages(Sub()
                                     WhenOpen("PrintScreenFrm", Sub(Form)
                                                                    DirectCast(Form, PrintScreenFrm).PrintCmd.PerformClick()
                                                                    Form.Dispose()
                                                                End Sub)
                                     Main.PrintScreenMenu.PerformClick()
                                 End Sub)
        Assert.True(Pages.Length >= 3)
        Dim Printed = String.Join(vbLf, Pages).Split(ChrW(10)).Where(Function(L) L.StartsWith("Line ")).ToList()
        ' All 150 lines must appear once and in order across the pages, so none are lost or
        ' repeated at a break.
        Assert.Equal(Enumerable.Range(1, 150).Select(Function(I) "Line " & I & " of the session"), Printed)
        Assert.StartsWith("Line 1 ", Pages(0).Trim())
        Assert.StartsWith("Line 150 ", Pages.Last().Trim().Split(ChrW(10)).Last())
    End Sub

    <Fact>
    Public Sub ReadPrintsTheMail()
        ResetData()
        WriteSettings("DIRECT")
        PutMail("inbox", 1, "alice@w0bbs", "Weather", "Wind 15 knots from the west.")
        Dim Main = StartMain()
        ' Selecting row 0 directly gives ReadFrm the mail to show and print.
        Main.Data1.Rows(0).Selected = True
        Dim Read = MyProject.Forms.ReadFrm
        Read.Show()
        Dim Pages = PrintedPages(Sub() Read.PrintCmd.PerformClick())
        ' The first three non-empty lines of page one must be the From line, the Subject line and
        ' the body.
        Assert.Equal({"From: alice@w0bbs", "Subject: Weather", "Wind 15 knots from the west."}, Pages(0).Split(ChrW(10)).Select(Function(L) L.Trim()).Where(Function(L) L <> "").Take(3))
    End Sub

    <Fact>
    Public Sub FormattedMessagePrints()
        ResetData()
        WriteSettings("DIRECT")
        StartMain()
        Dim Nts = MyProject.Forms.NtsFrm
        Nts.Show()
        Nts.NrTxt.Text = "12"
        ' The expected "12 ROUTINE None" joins the number field with the texts these two list
        ' choices give.
        Nts.PrecCombo.SelectedIndex = 3
        Nts.HandCombo.SelectedIndex = 0
        Nts.PlaceOrigTxt.Text = "Avalon"
        Nts.AddresseTxt.Text = "Lee Sample"
        Nts.MsgTxt.Text = "Arrived safely."
        Nts.SignatureTxt.Text = "Pat"
        Dim Pages = PrintedPages(Sub() Nts.PrintCmd.PerformClick())
        Assert.Contains("12 ROUTINE None", Pages(0))
        Assert.Contains("Lee Sample", Pages(0))
        Assert.Contains("Arrived safely.", Pages(0))
        Assert.Contains("Signature Pat", Pages(0))
    End Sub

    <Fact>
    Public Sub FormDocumentPrintsItsBoxes()
        ResetData()
        WriteSettings("DIRECT")
        Dim Main = StartMain()
        ' Only the first box's text, "Crew list", is checked on the printed page.
        WriteLines(DataFile("log", "crew.FRM"), "Portrait", "10", "10", "200", "40", "Crew list", "End-Of-Text", "10", "80", "200", "40", "Blank")
        Dim Pages As String() = Nothing
        WhenOpen("DocumentFrm", Sub(Form)
                                    ' The right click on the panel comes before the DocCtrl print
                                    ' button is pressed; printing and closing both happen inside
                                    ' the handler.
                                    Click(DirectCast(Form, DocumentFrm).Panel1, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                                    Pages = PrintedPages(Sub() MyProject.Forms.DocCtrl.PrintFormCmd.PerformClick())
                                    Form.Close()
                                End Sub)
        AnswerFileDialog(DataFile("log", "crew.FRM"))
        Main.OpenFormMenu.PerformClick()
        Assert.Contains("Crew list", Pages(0))
    End Sub

    <Fact>
    Public Sub HelpPrintsItsText()
        ResetData()
        WriteSettings("DIRECT")
        Dim Main = StartMain()
        Dim Pages As String() = Nothing
        WhenOpen("HelpFrm", Sub(Form)
                                Pages = PrintedPages(Sub() DirectCast(Form, HelpFrm).PrintCmd.PerformClick())
                                Form.Dispose()
                            End Sub)
        Main.QuickStartMenu.PerformClick()
        Assert.Contains("BelvaRo Quick Start Help", Pages(0))
    End Sub

    <Fact>
    Public Sub FormDocumentPreviewShowsWithoutError()
        ResetData()
        WriteSettings("DIRECT")
        Dim Main = StartMain()
        WriteLines(DataFile("log", "crew.FRM"), "Portrait", "10", "10", "200", "40", "Crew list", "End-Of-Text")
        ' Every message box during the preview is captured; the list must stay empty.
        Dim Errors = AnswerMsgBox()
        Dim Previewed As Integer
        WhenOpen("DocumentFrm", Sub(Form)
                                    Click(DirectCast(Form, DocumentFrm).Panel1, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                                    WhenOpen("PrintPreviewDialog", Sub(Preview)
                                                                       ' Exactly one preview control inside the dialog
                                                                       ' counts as a preview shown.
                                                                       Previewed = Preview.Controls.OfType(Of PrintPreviewControl).Count()
                                                                       Preview.Close()
                                                                   End Sub)
                                    MyProject.Forms.DocCtrl.PrintPreViewCmd.PerformClick()
                                    Form.Close()
                                End Sub)
        AnswerFileDialog(DataFile("log", "crew.FRM"))
        Main.OpenFormMenu.PerformClick()
        Assert.Equal(1, Previewed)
        Assert.Empty(Errors)
    End Sub
End Class
