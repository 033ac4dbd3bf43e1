Imports BelvaRo
Imports BelvaRo.My

''' <summary>
''' Macros, formatted messages, form documents, images, BBS setup, help, log and toolbar, run from
''' the main window's menus.
''' </summary>
Public Class ToolsTests
    ''' <summary>
    ''' Each test starts from reset data and DIRECT settings, and gets the main window back.
    ''' </summary>
    Private Shared Function Start() As BoatersMailFrm
        ResetData()
        WriteSettings("DIRECT")
        Return StartMain()
    End Function

    <Fact>
    Public Sub MacrosAreSavedAndLoadAgainAtTheNextStart()
        Start()
        Dim Macros = MyProject.Forms.MacroFrm
        ' Macros are typed in lower case; the lookups below use upper case, so the list holds them
        ' upper-cased.
        For Each Macro In {"c n0bbs", "list", "bye"}
            Macros.MacroTxt.Text = Macro
            Macros.AddCmd.PerformClick()
        Next
        Macros.MacroLst.SelectedIndex = Macros.MacroLst.Items.IndexOf("LIST")
        ' Queued before ChangeCmd so the input box it raises is answered with the new text, which
        ' ends up stored as "LIST MINE".
        AnswerInputBox("list mine")
        Macros.ChangeCmd.PerformClick()
        Macros.MacroLst.SelectedIndex = Macros.MacroLst.Items.IndexOf("BYE")
        Macros.DelCmd.PerformClick()
        ' OkCmd writes the list; Restart and a fresh StartMain give a new MacroFrm, so the
        ' assertion checks what was persisted, not the open form.
        Macros.OkCmd.PerformClick()
        Restart()
        StartMain()
        Macros = MyProject.Forms.MacroFrm
        Assert.Equal({"C N0BBS", "LIST MINE"}, Macros.MacroLst.Items.Cast(Of String))
        ' Deleting index 0 twice empties the two-item list, and the second restart shows that an
        ' empty list is saved too.
        For Each Macro In {0, 1}
            Macros.MacroLst.SelectedIndex = 0
            Macros.DelCmd.PerformClick()
        Next
        Macros.OkCmd.PerformClick()
        Restart()
        StartMain()
        Assert.Empty(MyProject.Forms.MacroFrm.MacroLst.Items)
    End Sub

    ''' <summary>
    ''' The sixteen BBS Setup fields in their file order, as a user of the BBS stand-in enters them.
    ''' </summary>
    Private Shared Function BbsFields(ByVal Setup As BbsMenuFrm) As TextBox()
        Return {Setup.BbsIdTxt, Setup.BbsPromptTxt, Setup.ListMineTxt, Setup.SendMsgTxt, Setup.RemMyMsgTxt, Setup.ReadMsgTxt, Setup.SendBullTxt, Setup.BbsDisTxt, Setup.EndOFMsgTxt, Setup.MsgNumTxt, Setup.SendSubTxt, Setup.EnterBodyTxt, Setup.FromTxt, Setup.ToTxt, Setup.DateTimeTxt, Setup.SubjectTxt}
    End Function

    ''' <summary>
    ''' Paired by index with BbsFields; the first eight are typed in lower case to show that saving
    ''' upper-cases them, while the last eight, from "[End of Message]" on, are kept as typed.
    ''' Trailing spaces, as in "sp ", survive into the file.
    ''' </summary>
    Private Shared ReadOnly BbsValues() As String = {"#w0bbs", "BBS>", "lm", "sp ", "km", "r ", "sb ", "b", "[End of Message]", "Msg#", "Subject:", "Enter message", "From:", "To:", "Date:", "Subject:"}

    <Fact>
    Public Sub BbsDefinitionIsSavedOpenedAndPutInForce()
        Dim Main = Start()
        Dim Refused As List(Of String) = Nothing
        ' WhenOpen runs this handler when the setup form appears, so the BbsMenu click after the
        ' block is what triggers it.
        WhenOpen("BbsMenuFrm", Sub(Form)
                                   Dim Setup = DirectCast(Form, BbsMenuFrm)
                                   Dim Fields = BbsFields(Setup)
                                   For I = 0 To 15
                                       Fields(I).Text = BbsValues(I)
                                   Next
                                   ' A blank disconnect command makes the first save refuse;
                                   ' restoring "b" lets the second save write the file.
                                   Setup.BbsDisTxt.Text = ""
                                   ' Assigned here so the assertion below reads the messages
                                   ' raised from the refused save onward.
                                   Refused = AnswerMsgBox()
                                   Setup.SaveCmd.PerformClick()
                                   Setup.BbsDisTxt.Text = "b"
                                   Setup.SaveCmd.PerformClick()
                               End Sub)
        Main.BbsMenu.PerformClick()
        Assert.Equal("The BBS Disconnect CMD is blank. Please enter a BBS Disconnect CMD.", Refused(1))
        ' With ID "#w0bbs" the definition is written to bbs/w0bbs.txt as sixteen lines, for
        ' example "sp " becomes "SP " while "Msg#" stays.
        Assert.Equal({"#W0BBS", "BBS>", "LM", "SP ", "KM", "R ", "SB ", "B", "[End of Message]", "Msg#", "Subject:", "Enter message", "From:", "To:", "Date:", "Subject:"}, File.ReadAllLines(DataFile("bbs", "w0bbs.txt")))
        Restart()
        Main = StartMain()
        ' A two-line file exercises the line-count check on opening.
        WriteLines(DataFile("bbs", "short.txt"), "#W0BBS", "BBS>")
        WhenOpen("BbsMenuFrm", Sub(Form)
                                   ' The short file is refused first; then the saved file is
                                   ' opened and Close is pressed, after which the Boaters globals
                                   ' hold its sixteen values.
                                   AnswerFileDialog(DataFile("bbs", "short.txt"))
                                   Refused = AnswerMsgBox()
                                   DirectCast(Form, BbsMenuFrm).OpenCmd.PerformClick()
                                   AnswerFileDialog(DataFile("bbs", "w0bbs.txt"))
                                   DirectCast(Form, BbsMenuFrm).OpenCmd.PerformClick()
                                   DirectCast(Form, BbsMenuFrm).CloseCmd.PerformClick()
                               End Sub)
        Main.BbsMenu.PerformClick()
        Assert.Equal("This is not a BBS Definition File: it holds fewer than sixteen lines.", Refused(1))
        Assert.Equal({"#W0BBS", "BBS>", "LM", "SP ", "KM", "R ", "SB ", "B", "[End of Message]", "Msg#", "Subject:", "Enter message", "From:", "To:", "Date:", "Subject:"},
                     {Boaters.GLBbsIdTxt, Boaters.GLBbsPromptTxt, Boaters.GLListMineTxt, Boaters.GLSendMsgTxt, Boaters.GLRemMyMsgTxt, Boaters.GLReadMsgTxt, Boaters.GLSendBullTxt, Boaters.GLBbsdisTxt, Boaters.GLEndOFMsgTxt, Boaters.GLMsgNumTxt, Boaters.GLSendSubTxt, Boaters.GLEnterBodyTxt, Boaters.GLFromTxt, Boaters.GLToTxt, Boaters.GLDateTimeTxt, Boaters.GLSubjectTxt})
    End Sub

    <Fact>
    Public Sub HelpOpensEachHelpFileAndAboutNamesTheAuthor()
        Dim Main = Start()
        Dim Shown As New List(Of String)
        ' Records each help text, trimmed, and closes the window so the next menu action can go
        ' on.
        Dim ReadHelp = Sub(Help As Form)
                           Shown.Add(DirectCast(Help, HelpFrm).HelpRichTxt.Text.Trim())
                           DirectCast(Help, HelpFrm).Cancel_Button.PerformClick()
                       End Sub
        WhenOpen("HelpFrm", ReadHelp)
        Main.QuickStartMenu.PerformClick()
        ' The help handler is registered inside the setup handler, so it catches the help window
        ' opened by the setup form's Help button.
        WhenOpen("BbsMenuFrm", Sub(Setup)
                                   WhenOpen("HelpFrm", ReadHelp)
                                   DirectCast(Setup, BbsMenuFrm).HelpCmd.PerformClick()
                                   DirectCast(Setup, BbsMenuFrm).CancelCmd.PerformClick()
                               End Sub)
        Main.BbsMenu.PerformClick()
        WhenOpen("HelpFrm", ReadHelp)
        ' The form tools window is shown directly, and its Button1 opens the form-creation help.
        MyProject.Forms.DocCtrl.Show()
        MyProject.Forms.DocCtrl.Button1.PerformClick()
        Dim About = AnswerMsgBox()
        Main.AboutMenu.PerformClick()
        ' Only the first line of each help text is compared, split on LF; the three entries come
        ' in the order the windows opened.
        Assert.Equal({"BelvaRo Quick Start Help", "BelvaRo BBS Setup Help", "BelvaRo Create Form Help"}, Shown.Select(Function(T) T.Split(ChrW(10))(0)))
        Assert.Equal("BelvaRo About Box", About(0))
    End Sub

    <Fact>
    Public Sub LogIsSavedFromTheMenuAndWhenExiting()
        Dim Main = Start()
        ' Two lines joined by CRLF; the saved log equals this text plus one trailing CRLF.
        Main.PacketTextTxt.Text = "*** CONNECTED to N0BBS" & vbCrLf & "BBS>"
        AnswerFileDialog(DataFile("log", "session.log"))
        Main.LogMenu.PerformClick()
        Assert.Equal(Main.PacketTextTxt.Text & vbCrLf, File.ReadAllText(DataFile("log", "session.log")))
        AnswerFileDialog(DataFile("log", "exit.log"))
        ' Closing the window raises a prompt; Yes, together with the queued file dialog, writes
        ' exit.log, and IsDisposed confirms the close was not cancelled.
        AnswerMsgBox("Yes")
        Main.Close()
        Assert.True(Main.IsDisposed)
        ' Both ways of saving write the same text, so the two files must match.
        Assert.Equal(File.ReadAllText(DataFile("log", "session.log")), File.ReadAllText(DataFile("log", "exit.log")))
    End Sub

    <Fact>
    Public Sub ToolbarMenuHidesAndShowsTheToolbar()
        Dim Main = Start()
        Dim Seen As New List(Of Boolean)
        ' The first click hides the toolbar and the second shows it again.
        For Each Pass In {1, 2}
            Main.ToolBarMenu.PerformClick()
            Seen.Add(Main.Toolbar1.Visible)
        Next
        Assert.Equal({False, True}, Seen)
    End Sub

    <Fact>
    Public Sub FormattedMessageIsWrittenAndEditedBack()
        Dim Main = Start()
        Dim Said As New List(Of String)
        Dim Refused As List(Of String) = Nothing
        ' A tip window opens before the message form; it is closed, and only then is the handler
        ' for NtsFrm registered.
        WhenOpen("MessageBoxForm", Sub(Tip)
                                       Tip.Close()
                                       WhenOpen("NtsFrm", Sub(Form)
                                                              Dim Nts = DirectCast(Form, NtsFrm)
                                                              Nts.PlaceOrigTxt.Text = "Avalon"
                                                              Nts.MsgTxt.Text = "Arrived safely."
                                                              Nts.SignatureTxt.Text = "Pat"
                                                              ' OkCmd with no address filled is refused, and the
                                                              ' form stays open for the rest of this handler.
                                                              Refused = AnswerMsgBox()
                                                              Nts.OkCmd.PerformClick()
                                                              Nts.AddresseTxt.Text = "Lee Sample" & vbCrLf & "12 Dock Road"
                                                              ' The first double-click, with nothing selected,
                                                              ' adds no text; after item 0 is picked, the second
                                                              ' appends "Everyone safe here. Please don't worry."
                                                              ' to the message, as the read-back below shows.
                                                              Click(Nts.RadioGramsLst, "OnDoubleClick")
                                                              Nts.RadioGramsLst.SelectedIndex = 0
                                                              Click(Nts.RadioGramsLst, "OnDoubleClick")
                                                              ' The check counts words: 2 in "Arrived safely."
                                                              ' plus the 5 appended gives 7.
                                                              Said.Add(Nts.CheckTxt.Text)
                                                              Nts.OkCmd.PerformClick()
                                                          End Sub)
                                   End Sub)
        Main.CreateNtsMenu.PerformClick()
        Assert.Equal({"BelvaRo Addresse information missing", "7"}, {Refused(0), Said(0)})
        Dim Written = File.ReadAllText(DataFile("formsgout", "1.nts"))
        ' The first six lines hold 1, ROUTINE, the handling None, N0CALL, the check 7 and the
        ' origin typed above, each ended by CRLF.
        Assert.StartsWith("1" & vbCrLf & "ROUTINE" & vbCrLf & "None" & vbCrLf & "N0CALL" & vbCrLf & "7" & vbCrLf & "Avalon" & vbCrLf, Written)
        ' A handling that the list does not hold leaves its combo with no choice.
        File.WriteAllText(DataFile("formsgout", "1.nts"), Written.Replace(vbCrLf & "None" & vbCrLf, vbCrLf & "HXZ" & vbCrLf))
        Dim Shown As String = Nothing
        WhenOpen("NtsFrm", Sub(Form)
                               Dim Nts = DirectCast(Form, NtsFrm)
                               Shown = Nts.Text & "|" & Nts.AddresseTxt.Text & "|" & Nts.MsgTxt.Text
                               Nts.OkCmd.PerformClick()
                           End Sub)
        ' EditNtsMenu takes its file from the queued dialog; the handler records the title,
        ' address and message, then OK writes the file again.
        AnswerFileDialog(DataFile("formsgout", "1.nts"))
        Main.EditNtsMenu.PerformClick()
        Assert.Equal("Edit/Read Formated Message|Lee Sample" & vbCrLf & "12 Dock Road|Arrived safely.Everyone safe here. Please don't worry.", Shown)
        ' After the round trip the unknown handling HXZ is written back as an empty line, and
        ' everything else is unchanged.
        Assert.Equal(Written.Replace(vbCrLf & "None" & vbCrLf, vbCrLf & vbCrLf), File.ReadAllText(DataFile("formsgout", "1.nts")))
    End Sub

    <Fact>
    Public Sub FormDocumentIsBuiltSavedAndOpenedAgain()
        Dim Main = Start()
        Dim OnPage As Boolean
        ' Choosing landscape and OK opens the document, which the nested handler builds.
        WhenOpen("OrintationFrm", Sub(Form)
                                      Dim Orientation = DirectCast(Form, OrintationFrm)
                                      Click(Orientation.LandScapeChk)
                                      WhenOpen("DocumentFrm", Sub(Shown)
                                                                  Dim Document = DirectCast(Shown, DocumentFrm)
                                                                  ' The panel is right-clicked before the tools are
                                                                  ' used; the reopened document below takes the same
                                                                  ' step before saving.
                                                                  Click(Document.Panel1, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                                                                  Dim Tools = MyProject.Forms.DocCtrl
                                                                  For Each Box In {"Name", "Date", "Spare"}
                                                                      Tools.AddTextBoxCmd.PerformClick()
                                                                  Next
                                                                  ' Three boxes are added; Boxes follows the panel's
                                                                  ' control order, and index 0 keeps the default
                                                                  ' 0,0,100,20 seen in the file.
                                                                  Dim Boxes = Document.Panel1.Controls.Cast(Of Control).ToList()
                                                                  Boxes(0).Text = "Name:" & vbCrLf & "Lee"
                                                                  Click(Boxes(1))
                                                                  ' With box 1 selected by the click, the four
                                                                  ' spinners move it to 200,40 and size it 150 by 60.
                                                                  Tools.TextBoxX.Value = 200
                                                                  Tools.TextBoxY.Value = 40
                                                                  Tools.TextBoxWidth.Value = 150
                                                                  Tools.TextBoxHeight.Value = 60
                                                                  ' Checked while all three boxes exist: the landscape
                                                                  ' panel must be wider than tall, and each box,
                                                                  ' including the one ending at 350,100, must lie
                                                                  ' inside its client area.
                                                                  OnPage = Document.Panel1.Width > Document.Panel1.Height AndAlso Boxes.All(Function(B) Document.Panel1.ClientRectangle.Contains(B.Bounds))
                                                                  Click(Boxes(2))
                                                                  ' The third box is removed, so only two are saved.
                                                                  Tools.RemoveTextBoxCmd.PerformClick()
                                                                  AnswerFileDialog(DataFile("log", "crew.FRM"))
                                                                  Tools.SaveFormCmd.PerformClick()
                                                                  Document.Close()
                                                              End Sub)
                                      Orientation.OK_Button.PerformClick()
                                  End Sub)
        Main.NewFormMenu.PerformClick()
        Assert.True(OnPage)
        Dim Saved = File.ReadAllText(DataFile("log", "crew.FRM"))
        ' Blank lines and padding are dropped before comparing; the multi-line text is saved line
        ' by line up to End-Of-Text, and the empty second box is saved as Blank.
        Assert.Equal({"Landscape", "0", "0", "100", "20", "Name:", "Lee", "End-Of-Text", "200", "40", "150", "60", "Blank"}, Saved.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(L) L.Trim()))
        Dim Opened As String = Nothing
        WhenOpen("DocumentFrm", Sub(Shown)
                                    Dim Document = DirectCast(Shown, DocumentFrm)
                                    ' Each reopened box is recorded as bounds=text; the empty box
                                    ' comes back with a single space as its text.
                                    Opened = String.Join(";", Document.Panel1.Controls.Cast(Of Control).Select(Function(C) C.Bounds.ToString() & "=" & C.Text))
                                    Click(Document.Panel1, "OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                                    AnswerFileDialog(DataFile("log", "again.FRM"))
                                    MyProject.Forms.DocCtrl.SaveFormCmd.PerformClick()
                                    Document.Close()
                                End Sub)
        AnswerFileDialog(DataFile("log", "crew.FRM"))
        Main.OpenFormMenu.PerformClick()
        Assert.Equal("{X=0,Y=0,Width=100,Height=20}=Name:" & vbCrLf & "Lee;{X=200,Y=40,Width=150,Height=60}= ", Opened)
        ' Only the part up to the first End-Of-Text must survive a reopen and save.
        Assert.StartsWith(Saved.Substring(0, Saved.IndexOf("End-Of-Text")), File.ReadAllText(DataFile("log", "again.FRM")))
        ' A file cut off before its End-Of-Text line is reported, and the form still opens.
        WriteLines(DataFile("log", "torn.FRM"), "Portrait", "10", "10", "200", "40", "Crew")
        Dim Damaged As String = Nothing
        ' The error box is closed first, and the document that still opens afterwards is then
        ' closed.
        WhenOpen("MessageBoxForm", Sub(Box)
                                       Damaged = Box.Text
                                       Box.Close()
                                       WhenOpen("DocumentFrm", Sub(Document) Document.Close())
                                   End Sub)
        AnswerFileDialog(DataFile("log", "torn.FRM"))
        Main.OpenFormMenu.PerformClick()
        Assert.Equal("BelvaRo Form Error", Damaged)
    End Sub

    <Fact>
    Public Sub ImageIsShownHalvedAndSaved()
        Dim Main = Start()
        ' A solid red 40 by 30 bitmap, so any pixel shown is ffff0000 and halving gives 20 by 15.
        Using Picture As New Bitmap(40, 30, Imaging.PixelFormat.Format24bppRgb)
            Graphics.FromImage(Picture).Clear(Color.Red)
            Picture.Save(DataFile("log", "boat.bmp"), Imaging.ImageFormat.Bmp)
        End Using
        Dim Sizes As New List(Of String)
        WhenOpen("ImageFrm", Sub(Form)
                                 Dim Viewer = DirectCast(Form, ImageFrm)
                                 Sizes.Add(Viewer.FileSizeLbl.Text)
                                 Dim Shown As New Bitmap(1, 1)
                                 ' Samples the screen at 20,15 in the picture box, the image's
                                 ' centre, until it shows red; the outcome is recorded from the
                                 ' last sample rather than asserted here.
                                 WaitFor(Function()
                                             Graphics.FromImage(Shown).CopyFromScreen(Viewer.PicBox1.PointToScreen(New Point(20, 15)), Point.Empty, Shown.Size)
                                             Return Shown.GetPixel(0, 0).Name = "ffff0000"
                                         End Function, 3)
                                 Sizes.Add(Shown.GetPixel(0, 0).Name)
                                 AnswerFileDialog(DataFile("log", "copy.bmp"))
                                 Viewer.SaveCmd.PerformClick()
                                 ' Saving the copy leaves the opened file in place.
                                 Sizes.Add(CStr(File.Exists(DataFile("log", "boat.bmp"))))
                                 Viewer.HalfCmd.PerformClick()
                                 Sizes.Add(Viewer.PicBox1.Image.Size.ToString())
                                 AnswerFileDialog(DataFile("log", "small.bmp"))
                                 Viewer.SaveCmd.PerformClick()
                                 Viewer.Close()
                             End Sub)
        AnswerFileDialog(DataFile("log", "boat.bmp"))
        Main.ImageMenu.PerformClick()
        ' The label divides the byte length by 1024 and uses Str, whose leading space for a
        ' positive number Trim removes.
        Assert.Equal({"File Size " & Trim(Str(New FileInfo(DataFile("log", "boat.bmp")).Length / 1024)) & "K", "ffff0000", "True", "{Width=20, Height=15}"}, Sizes)
        Using Saved = Image.FromFile(DataFile("log", "small.bmp"))
            Assert.Equal(New Size(20, 15), Saved.Size)
        End Using
    End Sub

    <Fact>
    Public Sub CheckCountsWordsWithABlankLineAsOneWord()
        Start()
        Dim Nts = MyProject.Forms.NtsFrm
        Dim Counts As New List(Of String)
        ' The three cases give 4 words; 2 + 1 for the blank line + 2 = 5; and 0 for an empty
        ' message.
        For Each Message In {"Arrived safely at noon.", "Arrived safely." & vbCrLf & vbCrLf & "Love, Pat", ""}
            Nts.MsgTxt.Text = Message
            ' Raising OnLostFocus makes the form recount the check.
            Click(Nts.MsgTxt, "OnLostFocus", EventArgs.Empty)
            Counts.Add(Nts.CheckTxt.Text)
        Next
        Assert.Equal({"4", "5", "0"}, Counts)
    End Sub
End Class
