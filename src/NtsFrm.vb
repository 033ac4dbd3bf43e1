''' <summary>
''' Lets the user fill in the fields of a formatted message, then either save it or print it. The
''' form's caption selects the mode. In edit mode, saving overwrites the file named by MyFileName;
''' in any other mode, saving creates a file named after the NR, and cancelling in create mode
''' decrements JbNumber. Saving writes one value per line in a fixed order, and each multi-line
''' field is preceded by its line count. Printing joins the fields into the shared TextToPrint and
''' starts BoatersMailFrm's PrintDocument1; CheckCompute keeps CheckTxt updated whenever the message
''' changes.
''' </summary>
Public Class NtsFrm

    ''' <summary>
    ''' An empty message sets the check field to "0" directly, without calling CheckCompute; any
    ''' other text is recalculated by CheckCompute when focus leaves.
    ''' </summary>
    Private Sub MsgTxt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MsgTxt.LostFocus
        If MsgTxt.TextLength = 0 Then
            CheckTxt.Text = "0"
            Exit Sub
        End If
        Call CheckCompute()
    End Sub
    Private Sub RadioGramsLst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioGramsLst.DoubleClick
        ' SelectedIndex is -1 when nothing is selected, and Items(-1) would throw, so the handler
        ' returns; otherwise the chosen entry's text is added at the end of the message.
        If RadioGramsLst.SelectedIndex = -1 Then Exit Sub
        MsgTxt.AppendText(CStr(RadioGramsLst.Items(RadioGramsLst.SelectedIndex)))
        Call CheckCompute()
    End Sub
    Private Sub CancelCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelCmd.Click
        ' Only the create-mode caption changes JbNumber, for example from 12 to 11; the edit
        ' caption leaves it as it was. In both cases the form closes without writing anything.
        If Me.Text = "Create Formated Message" Then
            JbNumber = JbNumber - 1
        End If
        Me.Dispose()
    End Sub

    Private Sub OkCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkCmd.Click
        Dim frf As Short
        If PlaceOrigTxt.Text = "" Then
            MsgBox("You first have to enter a place of orgin. Please do so now and try again.", MsgBoxStyle.Information, "BelvaRo Place of Orgin missing")
            Exit Sub
        End If
        If AddresseTxt.Text = "" Then
            MsgBox("You first have to enter a Addresse address ect... Please do so now and try again.", MsgBoxStyle.Information, "BelvaRo Addresse information missing")
            Exit Sub
        End If
        If MsgTxt.Text = "" Then
            MsgBox("You first have to enter a Message. Please do so now and try again.", MsgBoxStyle.Information, "BelvaRo Message missing")
            Exit Sub
        End If
        If SignatureTxt.Text = "" Then
            MsgBox("You first have to enter a Signature. Please do so now and try again.", MsgBoxStyle.Information, "BelvaRo Message missing")
            Exit Sub
        End If
        If NrTxt.Text = "" Then
            MsgBox("You first have to enter a NR. Please do so now and try again.", MsgBoxStyle.Information, "BelvaRo NR missing")
            Exit Sub
        End If
        ' Saving needs all five of these fields filled. Prec and Handling are not checked here: a
        ' combo with no selection writes an empty line.
        frf = FreeFile()
        ' OpenMode.Output truncates, so edit mode replaces MyFileName in place, and a new message
        ' whose NR is, say, 42 overwrites any existing formsgout\42.nts under the application
        ' folder.
        If Me.Text = "Edit/Read Formated Message" Then
            FileOpen(frf, MyFileName, OpenMode.Output)
        Else
            FileOpen(frf, My.Application.Info.DirectoryPath & "\formsgout\" & NrTxt.Text & ".nts", OpenMode.Output)
        End If
        ' The line order is the record layout, so anything reading these files must consume lines
        ' in this same sequence.
        PrintLine(frf, NrTxt.Text)
        PrintLine(frf, PrecCombo.Text)
        PrintLine(frf, HandCombo.Text)
        PrintLine(frf, StnOrigTxt.Text)
        PrintLine(frf, CheckTxt.Text)
        PrintLine(frf, PlaceOrigTxt.Text)
        PrintLine(frf, TimeTxt.Text)
        PrintLine(frf, MonthTxt.Text)
        PrintLine(frf, DayTxt.Text)
        ' The line count comes before the text so a reader knows how many lines follow; text like
        ' "A" & vbCrLf & "B" gives Lines.Length 2.
        PrintLine(frf, AddresseTxt.Lines.Length)
        PrintLine(frf, AddresseTxt.Text)
        PrintLine(frf, MsgTxt.Lines.Length)
        PrintLine(frf, MsgTxt.Text)
        PrintLine(frf, SignatureTxt.Text)
        ' An empty optional field is written as "NONE" so that every field still has its own line
        ' and later lines keep their positions.
        If RecFromTxt.Text = "" Then
            PrintLine(frf, "NONE")
        Else
            PrintLine(frf, RecFromTxt.Text)
        End If
        If RecNetTxt.Text = "" Then
            PrintLine(frf, "NONE")
        Else
            PrintLine(frf, RecNetTxt.Text)
        End If
        If RecDateTxt.Text = "" Then
            PrintLine(frf, "NONE")
        Else
            PrintLine(frf, RecDateTxt.Text)
        End If
        If SentToTxt.Text = "" Then
            PrintLine(frf, "NONE")
        Else
            PrintLine(frf, SentToTxt.Text)
        End If
        If SentNetTxt.Text = "" Then
            PrintLine(frf, "NONE")
        Else
            PrintLine(frf, SentNetTxt.Text)
        End If
        If SentDateTxt.Text = "" Then
            PrintLine(frf, "NONE")
        Else
            PrintLine(frf, SentDateTxt.Text)
        End If
        ' An empty field is written as count " 1" followed by "NONE", the same shape as a one-line
        ' value; the leading space matches how PrintLine writes a positive number.
        If OrgInfoTxt.Text = "" Then
            PrintLine(frf, " 1")
            PrintLine(frf, "NONE")
        Else
            PrintLine(frf, OrgInfoTxt.Lines.Length)
            PrintLine(frf, OrgInfoTxt.Text)
        End If
        If DlvdTxt.Text = "" Then
            PrintLine(frf, " 1")
            PrintLine(frf, "NONE")
        Else
            PrintLine(frf, DlvdTxt.Lines.Length)
            PrintLine(frf, DlvdTxt.Text)
        End If
        ' The file is closed before Dispose, so everything is flushed before the form goes away.
        FileClose(frf)
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Printing checks four fields; unlike saving, it does not require an NR.
    ''' </summary>
    Private Sub PrintCmd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintCmd.Click

        If PlaceOrigTxt.Text = "" Then
            MsgBox("You first have to enter a place of orgin. Please do so now and try again.", MsgBoxStyle.Information, "BelvaRo Place of Orgin missing")
            Exit Sub
        End If
        If AddresseTxt.Text = "" Then
            MsgBox("You first have to enter a Addresse address ect... Please do so now and try again.", MsgBoxStyle.Information, "BelvaRo Addresse information missing")
            Exit Sub
        End If
        If MsgTxt.Text = "" Then
            MsgBox("You first have to enter a Message. Please do so now and try again.", MsgBoxStyle.Information, "BelvaRo Message missing")
            Exit Sub
        End If
        If SignatureTxt.Text = "" Then
            MsgBox("You first have to enter a Signature. Please do so now and try again.", MsgBoxStyle.Information, "BelvaRo Message missing")
            Exit Sub
        End If
        ' Any error from here through the Print call jumps to Printerr instead of leaving the
        ' handler.
        On Error GoTo Printerr
        ' The header fields are joined by single spaces, so an empty combo shows up as two
        ' adjacent spaces.
        TextToPrint = NrTxt.Text
        TextToPrint = TextToPrint & " " & PrecCombo.Text
        TextToPrint = TextToPrint & " " & HandCombo.Text
        TextToPrint = TextToPrint & " " & StnOrigTxt.Text
        TextToPrint = TextToPrint & " " & CheckTxt.Text
        TextToPrint = TextToPrint & " " & PlaceOrigTxt.Text
        TextToPrint = TextToPrint & " " & TimeTxt.Text
        TextToPrint = TextToPrint & " " & MonthTxt.Text
        TextToPrint = TextToPrint & " " & DayTxt.Text & vbCrLf
        TextToPrint = TextToPrint & "<BT>" & vbCrLf
        TextToPrint = TextToPrint & AddresseTxt.Text & vbCrLf
        TextToPrint = TextToPrint & "<BT>" & vbCrLf
        TextToPrint = TextToPrint & MsgTxt.Text & vbCrLf
        TextToPrint = TextToPrint & " Signature " & SignatureTxt.Text & vbCrLf
        ' Only the date entries end with vbCrLf, so the received-from, network and date entries
        ' run together on one line, and so do the three sent entries.
        If RecFromTxt.Text <> "" Then
            TextToPrint = TextToPrint & " Received From: " & RecFromTxt.Text
        End If
        If RecNetTxt.Text <> "" Then
            TextToPrint = TextToPrint & "Net Received From: " & RecNetTxt.Text
        End If
        If RecDateTxt.Text <> "" Then
            TextToPrint = TextToPrint & "Received Date: " & RecDateTxt.Text & vbCrLf
        End If
        If SentToTxt.Text <> "" Then
            TextToPrint = TextToPrint & "Sent To: " & SentToTxt.Text
        End If
        If SentNetTxt.Text <> "" Then
            TextToPrint = TextToPrint & "Net Sent: " & SentNetTxt.Text

        End If
        If SentDateTxt.Text <> "" Then
            TextToPrint = TextToPrint & "Sent Date: " & SentDateTxt.Text & vbCrLf

        End If
        If OrgInfoTxt.Text <> "" Then
            TextToPrint = TextToPrint & "Orginator: " & OrgInfoTxt.Text & vbCrLf
        End If
        If DlvdTxt.Text <> "" Then
            TextToPrint = TextToPrint & "Delivered To: " & DlvdTxt.Text & vbCrLf
        End If
        ' TextToPrint is fully built before this call starts the print job; Exit Sub keeps a
        ' successful print from falling into the error block.
        BoatersMailFrm.PrintDocument1.Print()
        Exit Sub
Printerr:
        ' After the message, Err.Clear and On Error GoTo 0 reset the error state, and the form
        ' stays open so the user can correct the problem and print again.
        MsgBox("The following printer error has happened:" & vbCrLf & Err.Description & vbCrLf & " Please fix the error and then try again to print your E-Mail.", MsgBoxStyle.Critical, "BelvaRo Printer Error Report.")
        Err.Clear()
        On Error GoTo 0
    End Sub
End Class
