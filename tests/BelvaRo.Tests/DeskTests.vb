Imports BelvaRo
Imports BelvaRo.My

''' <summary>
''' Address book, signature and exit, run from the main window's menus.
''' </summary>
Public Class DeskTests
    ''' <summary>
    ''' Reads the address book back and turns each ChrW(1) separator into "=", so assertions compare
    ''' readable "name=address" lines; the seeded book in the mail-start test is written with the
    ''' same ChrW(1) separator.
    ''' </summary>
    Private Shared Function BookLines() As String()
        Return File.ReadAllLines(DataFile("addressbook.bmf")).Select(Function(L) L.Replace(ChrW(1), "=")).ToArray()
    End Function

    ''' <summary>
    ''' Adds one entry through the book's Add dialog.
    ''' </summary>
    Private Shared Sub AddEntry(ByVal Book As AddBookFrm, ByVal Name As String, ByVal Address As String)
        ' The handler for the Add dialog is set up before AddMenu_Click opens it, so the dialog is
        ' filled in and confirmed as soon as it shows; each call adds exactly one entry.
        WhenOpen("AddAddFrm", Sub(Form)
                                  Dim Add = DirectCast(Form, AddAddFrm)
                                  Add.NameTxt.Text = Name
                                  Add.AddressTxt.Text = Address
                                  Add.OKButton.PerformClick()
                              End Sub)
        ' Sender and event arguments are passed as Nothing because the menu handler is called
        ' directly, as every menu call in these tests does.
        Book.AddMenu_Click(Nothing, Nothing)
    End Sub

    <Fact>
    Public Sub AddressBookAddsEditsAndDeletes()
        ' Starts from fresh data and settings, so the book begins empty and the final file holds
        ' only what this test leaves.
        ResetData()
        WriteSettings("DIRECT")
        Dim Main = StartMain()
        WhenOpen("AddBookFrm", Sub(Form)
                                   Dim Book = DirectCast(Form, AddBookFrm)
                                   AddEntry(Book, "Zed", "zed@w9bbs")
                                   AddEntry(Book, "Ann", "ann@w1bbs")
                                   ' The entries were added as Zed then Ann, yet the edit lands on
                                   ' Zed. That means the list holds Ann at index 0 and Zed at
                                   ' index 1, so the delete at index 0 removes Ann.
                                   Book.NameLst.SelectedIndex = 1
                                   ' The edit dialog's handler is registered before
                                   ' EditMenu_Click, and it changes only the address, so the name
                                   ' stays "Zed".
                                   WhenOpen("EditAddFrm", Sub(Edit)
                                                              DirectCast(Edit, EditAddFrm).AddressTxt.Text = "zed@w8bbs"
                                                              DirectCast(Edit, EditAddFrm).OkCmd.PerformClick()
                                                          End Sub)
                                   Book.EditMenu_Click(Nothing, Nothing)
                                   Book.NameLst.SelectedIndex = 0
                                   Book.DeleteMenu_Click(Nothing, Nothing)
                                   Book.CloseMenu_Click(Nothing, Nothing)
                               End Sub)
        ' Opening the book runs the whole nested handler; the file is checked only after
        ' CloseMenu_Click has returned.
        Main.AddressBookMenu_Click(Nothing, Nothing)
        Assert.Equal({"Zed=zed@w8bbs"}, BookLines())
    End Sub

    <Fact>
    Public Sub AddressBookImportsOutlookAndWindowsMailFiles()
        ResetData()
        WriteSettings("DIRECT")
        Dim Main = StartMain()
        ' The Outlook file holds a header, one valid row, a row without a comma and an empty line;
        ' only "Ann Lee" is expected to reach the book.
        WriteLines(DataFile("log", "outlook.txt"), "Name,E-mail Address", "Ann Lee,ann@w1bbs", "No comma", "")
        ' This header lacks "E-mail Address", and importing it brings up the message box captured
        ' in Said instead of adding anything.
        WriteLines(DataFile("log", "wrong.txt"), "Name,E-mail")
        ' The header is prefixed with "xyz" yet is still accepted. "NoAddress," with an empty
        ' address and the comma-less row are dropped, leaving only "Bo".
        WriteLines(DataFile("log", "contacts.csv"), "xyzName,E-mail Address", "Bo,bo@w2bbs", "NoAddress,", "No comma")
        Dim Said As List(Of String) = Nothing
        Dim Help As New List(Of String)
        WhenOpen("AddBookFrm", Sub(Form)
                                   Dim Book = DirectCast(Form, AddBookFrm)
                                   AnswerFileDialog(DataFile("log", "outlook.txt"))
                                   Book.OutlookMenu_Click(Nothing, Nothing)
                                   AnswerFileDialog(DataFile("log", "wrong.txt"))
                                   ' The message box is armed just before the second Outlook
                                   ' import, so Said holds the refusal of wrong.txt and not
                                   ' anything from the first import.
                                   Said = AnswerMsgBox()
                                   Book.OutlookMenu_Click(Nothing, Nothing)
                                   AnswerFileDialog(DataFile("log", "contacts.csv"))
                                   ' The Windows Mail import runs through the menu item's
                                   ' PerformClick rather than a direct handler call.
                                   Book.WindMailMenu.PerformClick()
                                   ' For each help item, a handler keyed to its form name grabs
                                   ' the HelpTxt text and disposes the form. Help therefore fills
                                   ' in click order: index 0 is the import help, index 1 the
                                   ' Windows Mail help.
                                   For Each Item In {Book.ImportHelpMenu, Book.WindMailImportHelpMenu}
                                       WhenOpen(If(Item Is Book.ImportHelpMenu, "ImportHelpFrm", "WindMailImportHelpFrm"), Sub(Shown)
                                                                                                                            Help.Add(Shown.Controls("HelpTxt").Text)
                                                                                                                            Shown.Dispose()
                                                                                                                        End Sub)
                                       Item.PerformClick()
                                   Next
                                   Book.CloseMenu_Click(Nothing, Nothing)
                               End Sub)
        Main.AddressBookMenu_Click(Nothing, Nothing)
        ' The order shows imported entries end up sorted by name, with the Outlook entry first and
        ' the Windows Mail entry second.
        Assert.Equal({"Ann Lee=ann@w1bbs", "Bo=bo@w2bbs"}, BookLines())
        Assert.Equal("BelvaRo Import Address book", Said(0))
        Assert.Contains("Outlook Express", Help(0))
        Assert.Contains("Windows Mail", Help(1))
    End Sub

    <Fact>
    Public Sub AddressBookStartsMailAndSendLooksUpNames()
        ResetData()
        WriteSettings("DIRECT")
        ' Seeds two entries in the same ChrW(1)-separated form that BookLines reads back.
        WriteLines(DataFile("addressbook.bmf"), "Zed" & ChrW(1) & "zed@w9bbs", "Ann" & ChrW(1) & "ann@w1bbs")
        Dim Main = StartMain()
        Dim Refused As List(Of String) = Nothing
        WhenOpen("AddBookFrm", Sub(Form)
                                   Dim Book = DirectCast(Form, AddBookFrm)
                                   AddSort()
                                   ' The To line ends up as zed@w9bbs, so index 1 is Zed here, as
                                   ' in the add test.
                                   Book.NameLst.SelectedIndex = 1
                                   WhenOpen("CreateMailFrm", Sub(Shown)
                                                                 Dim Create = DirectCast(Shown, CreateMailFrm)
                                                                 ' "ann" is a book name that resolves to its address,
                                                                 ' but "nobody" is neither a name nor an address. The
                                                                 ' send is therefore refused, and Refused(1) holds
                                                                 ' that refusal text.
                                                                 Create.CcTxt.Text = "ann;nobody"
                                                                 Create.SubjectTxt.Text = "Hi"
                                                                 Create.CreateMailTxt.Text = "Hello"
                                                                 Refused = AnswerMsgBox()
                                                                 Create.SendCmd.PerformClick()
                                                                 ' Replacing the unknown name with a full address
                                                                 ' lets the send through; the full address is written
                                                                 ' unchanged beside the looked-up one.
                                                                 Create.CcTxt.Text = "ann;bo@w2bbs"
                                                                 Create.SendCmd.PerformClick()
                                                             End Sub)
                                   Click(Book.STartNewCmd)
                               End Sub)
        Main.AddressBookMenu_Click(Nothing, Nothing)
        Assert.Equal("Invalid CC address. Please correct and try again. Your E-Mail has not been sent.", Refused(1))
        Dim Written = File.ReadAllText(DataFile("outbox", "8.bmf"))
        ' Several CC addresses are written comma-separated, each further address on a continuation
        ' line starting with a space.
        Assert.Contains("To: zed@w9bbs" & vbCrLf & "CC: ann@w1bbs," & vbCrLf & " bo@w2bbs" & vbCrLf, Written)
    End Sub

    <Fact>
    Public Sub SignatureIsSavedAndEndsEachNewMail()
        ResetData()
        WriteSettings("DIRECT")
        Dim Main = StartMain()
        Dim Said As List(Of String) = Nothing
        WhenOpen("SigFrm", Sub(Form)
                               Dim Sig = DirectCast(Form, SigFrm)
                               ' An empty signature is refused with an error box, whose first
                               ' captured item is checked below.
                               Sig.SigTxt.Text = ""
                               Said = AnswerMsgBox()
                               Sig.SaveCmd.PerformClick()
                               Sig.SigTxt.Text = "73 de N0CALL"
                               Sig.SaveCmd.PerformClick()
                           End Sub)
        Main.SignatureMenu_Click(Nothing, Nothing)
        Assert.Equal("BelvaRo Signature Error", Said(0))
        Assert.Equal("73 de N0CALL", File.ReadAllText(DataFile("signature.txt")).TrimEnd())
        ' New mail is opened only after the signature was saved, so its body shows what the
        ' program appends to fresh mail.
        Dim Body As String = Nothing
        WhenOpen("CreateMailFrm", Sub(Create)
                                      Body = DirectCast(Create, CreateMailFrm).CreateMailTxt.Text
                                      Create.Dispose()
                                  End Sub)
        Main.NewMailMenu_Click(Nothing, Nothing)
        ' The body is a space and a line break followed by the signature.
        Assert.Equal(" " & vbCrLf & "73 de N0CALL", Body)
        ' After a restart, saving without typing writes the signature loaded from disk, and the
        ' file now ends with a line break.
        Restart()
        Main = StartMain()
        WhenOpen("SigFrm", Sub(Form) DirectCast(Form, SigFrm).SaveCmd.PerformClick())
        Main.SignatureMenu_Click(Nothing, Nothing)
        Assert.Equal("73 de N0CALL" & vbCrLf, File.ReadAllText(DataFile("signature.txt")))
    End Sub

    <Fact>
    Public Sub ExitRenumbersTheMailAndSavesTheSettings()
        ResetData()
        WriteSettings("DIRECT")
        ' The inbox numbers 5, 9, 10 and 12 have gaps, and 10 and 12 sort before 5 as strings; the
        ' outbox and trash each hold one more mail.
        PutMail("inbox", 5, "alice@w0bbs", "One", "1")
        PutMail("inbox", 9, "bob@w1bbs", "Two", "2")
        PutMail("inbox", 10, "dan@w1bbs", "Three", "3")
        PutMail("inbox", 12, "eve@w1bbs", "Four", "4")
        PutMail("outbox", 2, "n0call@w0bbs", "Five", "5")
        PutMail("trash", 7, "carol@w2bbs", "Six", "6")
        Dim Main = StartMain()
        ' Setting the alias before closing lets the saved settings file show it.
        Boaters.MyAlias = "NEWALS"
        ' "No" answers the box raised at close, whose first item is checked as the log prompt.
        Dim Said = AnswerMsgBox("No")
        Main.Close()
        Assert.Equal("BelvaRo Log", Said(0))
        Dim Names = Function(Folder As String) Directory.GetFiles(DataFile(Folder)).Select(Function(F) Path.GetFileName(F)).OrderBy(Function(F) F).ToArray()
        ' Closing renumbers the inbox 5→1, 9→2, 10→3, 12→4 in numeric order. The subject on each
        ' file's sixth line (index 5) confirms that order.
        Assert.Equal({"1.bmf", "2.bmf", "3.bmf", "4.bmf"}, Names("inbox"))
        Assert.Equal({"Subject: One", "Subject: Two", "Subject: Three", "Subject: Four"}, Enumerable.Range(1, 4).Select(Function(N) File.ReadAllLines(DataFile("inbox", N & ".bmf"))(5)))
        ' Numbering runs on across folders: the inbox takes 1–4, the outbox mail becomes 5 and the
        ' trash mail 6.
        Assert.Equal({"5.bmf"}, Names("outbox"))
        Assert.Equal({"6.bmf"}, Names("trash"))
        ' The first four settings lines are compared trimmed. The "6" equals both the mail count
        ' and the highest new number, and the alias set above is saved.
        Assert.Equal({"[020]", "6", "N0CALL", "NEWALS"}, File.ReadAllLines(DataFile("BelvaRo.ini")).Take(4).Select(Function(L) L.Trim()))
    End Sub
End Class
