''' <summary>
''' Edits the sixteen text fields that define a BBS: its ID, prompt, commands, message prompts and
''' header labels. OpenCmd fills the fields from a sixteen-line text file and copies them into the
''' shared GL globals. SaveCmd rejects any blank field, writes the fields to a file named after the
''' ID and closes the form. CloseCmd makes the same blank-field check but copies the fields into the
''' GL globals instead of writing a file. CancelCmd closes with no change, and HelpCmd shows a help
''' form for an RTF file under DataDirPath.
''' </summary>
Public Class BbsMenuFrm
    Private Sub OpenCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenCmd.Click
        Dim F As Short
        OpenFileDialog1.Title = "BelvaRo Open BBS Commands"
        OpenFileDialog1.Filter = "BBS Definition Files|*.txt"
        OpenFileDialog1.ValidateNames = True
        ' Starts in the same bbs subfolder that SaveCmd writes into, so files saved there are
        ' listed here.
        OpenFileDialog1.InitialDirectory = DataDirPath & "\bbs"
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            'Open BBS Definition File
            F = FreeFile()
            ' FreeFile returns a file number not already in use, so this handle cannot collide
            ' with another file the program has open.
            FileOpen(F, OpenFileDialog1.FileName, OpenMode.Input)
            ' Lines are read in the exact order SaveCmd writes them, so adding or reordering a
            ' field means changing both methods together. A file of fewer than sixteen lines is
            ' reported, and the file is closed either way.
            Try
                BbsIdTxt.Text = LineInput(F)
                BbsPromptTxt.Text = LineInput(F)
                ListMineTxt.Text = LineInput(F)
                SendMsgTxt.Text = LineInput(F)
                RemMyMsgTxt.Text = LineInput(F)
                ReadMsgTxt.Text = LineInput(F)
                SendBullTxt.Text = LineInput(F)
                BbsDisTxt.Text = LineInput(F)
                EndOFMsgTxt.Text = LineInput(F)
                MsgNumTxt.Text = LineInput(F)
                SendSubTxt.Text = LineInput(F)
                EnterBodyTxt.Text = LineInput(F)
                FromTxt.Text = LineInput(F)
                ToTxt.Text = LineInput(F)
                DateTimeTxt.Text = LineInput(F)
                SubjectTxt.Text = LineInput(F)
            Catch ex As IO.EndOfStreamException
                ' Exit Sub still runs the Finally block, so the file is closed. The GL globals
                ' stay unchanged, but the text boxes keep whatever lines were read before the file
                ' ran out.
                MsgBox("This is not a BBS Definition File: it holds fewer than sixteen lines.", MsgBoxStyle.Critical, "BelvaRo Define BBS Error")
                Exit Sub
            Finally
                FileClose(F)
            End Try

            ' The globals are set only after all sixteen lines were read. They take the text
            ' exactly as it is in the file, which includes the command fields SaveCmd upper-cased.
            GLBbsIdTxt = BbsIdTxt.Text
            GLBbsPromptTxt = BbsPromptTxt.Text
            GLListMineTxt = ListMineTxt.Text
            GLSendMsgTxt = SendMsgTxt.Text
            GLRemMyMsgTxt = RemMyMsgTxt.Text
            GLReadMsgTxt = ReadMsgTxt.Text
            GLSendBullTxt = SendBullTxt.Text
            GLBbsdisTxt = BbsDisTxt.Text
            GLEndOFMsgTxt = EndOFMsgTxt.Text
            GLMsgNumTxt = MsgNumTxt.Text
            GLSendSubTxt = SendSubTxt.Text
            GLEnterBodyTxt = EnterBodyTxt.Text
            GLFromTxt = FromTxt.Text
            GLToTxt = ToTxt.Text
            GLDateTimeTxt = DateTimeTxt.Text
            GLSubjectTxt = SubjectTxt.Text
        End If

    End Sub

    ''' <summary>
    ''' Checks every field, then writes them one per line in the order OpenCmd reads them back. It
    ''' does not set the GL globals.
    ''' </summary>
    Private Sub SaveCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveCmd.Click
        Dim B As Short
        Dim ErrorMessage As String = Nothing
        'Verify all fields are entered and file is saved before leaving the bbs menu
        If SubjectTxt.Text = Nothing Then ErrorMessage = "The Subject Label is blank. Please enter a Subject Label."
        ' The checks run from the last field to the first, and each one overwrites ErrorMessage.
        ' The message shown is therefore for the first blank field in file order. For example, if
        ' both BBS ID and Subject are blank, the BBS ID message wins. In VB a string compared with
        ' Nothing is treated as empty, so an empty box counts as blank, but a box holding only
        ' spaces does not.
        If DateTimeTxt.Text = Nothing Then ErrorMessage = "The Date/Time Lable is blank. Please enter  a Date/Time Label."
        If ToTxt.Text = Nothing Then ErrorMessage = "The To Label is blank. Please enter a To Label."
        If FromTxt.Text = Nothing Then ErrorMessage = "The From Label is blank. Please enter a From Label."
        If EnterBodyTxt.Text = Nothing Then ErrorMessage = "The Enter Body Prompt is blank. Please enter the Enter Body Prompt."
        If SendSubTxt.Text = Nothing Then ErrorMessage = "The Send Subject Prompt is blank. Please enter a Send Subject Prompt."
        If MsgNumTxt.Text = Nothing Then ErrorMessage = "The Message Number Prompt is blank. Please enter a Message Number Prompt."
        If EndOFMsgTxt.Text = Nothing Then ErrorMessage = "The End Of Message Prompt is blank. Please enter a End Of Message Prompt."
        If SendBullTxt.Text = Nothing Then ErrorMessage = "The Send Bulletin CMD is blank. Please enter a Send Bulletin CMD."
        If BbsDisTxt.Text = Nothing Then ErrorMessage = "The BBS Disconnect CMD is blank. Please enter a BBS Disconnect CMD."
        If ReadMsgTxt.Text = Nothing Then ErrorMessage = "The Read Message CMD is blank. Please enter a Read Message CMD."
        If RemMyMsgTxt.Text = Nothing Then ErrorMessage = "The Remove My Messages CMD is blank. Please enter a Remove My Messages CMD."
        If SendMsgTxt.Text = Nothing Then ErrorMessage = "The Send Message CMD is blank. Please enter a Send Message CMD."
        If ListMineTxt.Text = Nothing Then ErrorMessage = "The List Mine CMD is blank. Please enter a List Mine Cmd."
        If BbsPromptTxt.Text = Nothing Then ErrorMessage = "The BBS Prompt is blank. Please enter a BBS Prompt."
        If BbsIdTxt.Text = Nothing Then ErrorMessage = "The BBS ID is blank. Please enter a BBS ID."

        ' This is true only if at least one check above set a message. If it stays Nothing, no box
        ' was empty.
        If ErrorMessage <> Nothing Then
            MsgBox(ErrorMessage, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "BelvaRo Define BBS Error")
            Exit Sub
        End If

        'Save BBS Definition File
        B = FreeFile()
        ' Mid(…, 2) drops the first character of the ID, so "#HOME" is saved as "HOME.txt", and a
        ' one-character ID gives ".txt". Output mode replaces any existing file of that name.
        FileOpen(B, DataDirPath & "\bbs\" & Mid(BbsIdTxt.Text, 2) & ".txt", OpenMode.Output)
        ' The ID and the six command fields are written upper-cased, while the prompt, message
        ' prompts and labels keep their case. The text boxes themselves are not changed.
        PrintLine(B, BbsIdTxt.Text.ToUpper)
        PrintLine(B, BbsPromptTxt.Text)
        PrintLine(B, ListMineTxt.Text.ToUpper)
        PrintLine(B, SendMsgTxt.Text.ToUpper)
        PrintLine(B, RemMyMsgTxt.Text.ToUpper)
        PrintLine(B, ReadMsgTxt.Text.ToUpper)
        PrintLine(B, SendBullTxt.Text.ToUpper)
        PrintLine(B, BbsDisTxt.Text.ToUpper)
        PrintLine(B, EndOFMsgTxt.Text)
        PrintLine(B, MsgNumTxt.Text)
        PrintLine(B, SendSubTxt.Text)
        PrintLine(B, EnterBodyTxt.Text)
        PrintLine(B, FromTxt.Text)
        PrintLine(B, ToTxt.Text)
        PrintLine(B, DateTimeTxt.Text)
        PrintLine(B, SubjectTxt.Text)
        FileClose(B)

        ' The form closes only after a successful write. The GL globals keep their earlier values
        ' unless Open or Close set them.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes with no validation. No file is written and no GL global is touched.
    ''' </summary>
    Private Sub CancelCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelCmd.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uses the same checks in the same order as SaveCmd, so the same blank field is reported. The
    ''' values go to the GL globals and not to disk.
    ''' </summary>
    Private Sub CloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseCmd.Click
        Dim ErrorMessage As String = Nothing
        'Verify all fields are entered before leaving the bbs menu
        If SubjectTxt.Text = Nothing Then ErrorMessage = "The Subject Label is blank. Please enter a Subject Label."
        If DateTimeTxt.Text = Nothing Then ErrorMessage = "The Date/Time Lable is blank. Please enter  a Date/Time Label."
        If ToTxt.Text = Nothing Then ErrorMessage = "The To Label is blank. Please enter a To Label."
        If FromTxt.Text = Nothing Then ErrorMessage = "The From Label is blank. Please enter a From Label."
        If EnterBodyTxt.Text = Nothing Then ErrorMessage = "The Enter Body Prompt is blank. Please enter the Enter Body Prompt."
        If SendSubTxt.Text = Nothing Then ErrorMessage = "The Send Subject Prompt is blank. Please enter a Send Subject Prompt."
        If MsgNumTxt.Text = Nothing Then ErrorMessage = "The Message Number Prompt is blank. Please enter a Message Number Prompt."
        If EndOFMsgTxt.Text = Nothing Then ErrorMessage = "The End Of Message Prompt is blank. Please enter a End Of Message Prompt."
        If SendBullTxt.Text = Nothing Then ErrorMessage = "The Send Bulletin CMD is blank. Please enter a Send Bulletin CMD."
        If BbsDisTxt.Text = Nothing Then ErrorMessage = "The BBS Disconnect CMD is blank. Please enter a BBS Disconnect CMD."
        If ReadMsgTxt.Text = Nothing Then ErrorMessage = "The Read Message CMD is blank. Please enter a Read Message CMD."
        If RemMyMsgTxt.Text = Nothing Then ErrorMessage = "The Remove My Messages CMD is blank. Please enter a Remove My Messages CMD."
        If SendMsgTxt.Text = Nothing Then ErrorMessage = "The Send Message CMD is blank. Please enter a Send Message CMD."
        If ListMineTxt.Text = Nothing Then ErrorMessage = "The List Mine CMD is blank. Please enter a List Mine Cmd."
        If BbsPromptTxt.Text = Nothing Then ErrorMessage = "The BBS Prompt is blank. Please enter a BBS Prompt."
        If BbsIdTxt.Text = Nothing Then ErrorMessage = "The BBS ID is blank. Please enter a BBS ID."

        If ErrorMessage <> Nothing Then
            MsgBox(ErrorMessage, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "BelvaRo Define BBS Error")
            Exit Sub
        End If

        ' The globals get the text as typed, with no upper-casing, unlike the command lines
        ' SaveCmd writes to the file.
        GLBbsIdTxt = BbsIdTxt.Text
        GLBbsPromptTxt = BbsPromptTxt.Text
        GLListMineTxt = ListMineTxt.Text
        GLSendMsgTxt = SendMsgTxt.Text
        GLRemMyMsgTxt = RemMyMsgTxt.Text
        GLReadMsgTxt = ReadMsgTxt.Text
        GLSendBullTxt = SendBullTxt.Text
        GLBbsdisTxt = BbsDisTxt.Text
        GLEndOFMsgTxt = EndOFMsgTxt.Text
        GLMsgNumTxt = MsgNumTxt.Text
        GLSendSubTxt = SendSubTxt.Text
        GLEnterBodyTxt = EnterBodyTxt.Text
        GLFromTxt = FromTxt.Text
        GLToTxt = ToTxt.Text
        GLDateTimeTxt = DateTimeTxt.Text
        GLSubjectTxt = SubjectTxt.Text

        Me.Close()
    End Sub

    Private Sub HelpCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpCmd.Click
        ' HelpPath is assigned before HelpFrm opens. ShowDialog is modal, so this handler does not
        ' return until the help form is closed.
        HelpPath = DataDirPath & "\BbsSetupHelp.rtf"
        HelpFrm.ShowDialog()
    End Sub
End Class
