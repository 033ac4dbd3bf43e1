''' <summary>
''' Shows one stored mail message chosen in the Data1 grid on BoatersMailFrm, and lets the user step
''' through messages, print, copy text and save attachments. DisplayEM clears the fields, builds the
''' message file path from the checked folder radio button and the selected grid row, and passes it
''' to DecodeMime in "READ" mode. UpDown1 holds a grid row index, so scrolling it moves the grid
''' selection and calls DisplayEM again. Attachments are copied out of the temp folder under
''' Boaters.DataDirPath, and that folder is emptied on scroll and on close. Window position, size
''' and state persist in My.Settings between openings.
''' </summary>
Public Class ReadFrm
    ''' <summary>
    ''' Paint sets this flag to empty and Scroll sets it to "Do it". Scroll only changes the message
    ''' when the flag is not empty, so the first Scroll after each repaint only arms the flag.
    ''' </summary>
    Dim DoItOnce As String

    Private Sub AttachedLst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AttachedLst.DoubleClick
        Dim FileName As String

        ' With nothing selected there is no file name to save, so the handler returns before it
        ' opens the dialog.
        If AttachedLst.SelectedIndex = -1 Then Exit Sub
        ' The list entry is the attachment's file name in the temp folder, and it is also offered
        ' as the default name to save under.
        FileName = AttachedLst.Items.Item(AttachedLst.SelectedIndex)
        BoatersMailFrm.SaveFileDialog1.Filter = "All Files (*.*)|*.*;"
        BoatersMailFrm.SaveFileDialog1.FilterIndex = 1
        BoatersMailFrm.SaveFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\"
        BoatersMailFrm.SaveFileDialog1.Title = "BelvaRo Attach File Add Attachment Form"
        BoatersMailFrm.SaveFileDialog1.FileName = FileName
        Dim DirIsEnter As DialogResult = BoatersMailFrm.SaveFileDialog1.ShowDialog     'display the Save dialog
        ' Cancel leaves the copy in temp untouched, and nothing is written.
        If DirIsEnter = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' Only a mail folder is refused, not a folder such as "Sentinel".
        If Not InMailFolder(BoatersMailFrm.SaveFileDialog1.FileName) Then
            FileCopy(Boaters.DataDirPath & "\temp\" & FileName, BoatersMailFrm.SaveFileDialog1.FileName)
        Else
            MsgBox("You cannot save to the INBOX or OUTBOX or SENT or TRASH Folders.", MsgBoxStyle.Information, "BelvaRo")
        End If

    End Sub

    Private Sub AttachedLst_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles AttachedLst.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' VB evaluates the comparisons before Not and And, so Enter (13) on a selected item opens
        ' the same save dialog as a double-click.
        If Not AttachedLst.SelectedIndex = -1 And KeyAscii = 13 Then
            AttachedLst_DoubleClick(AttachedLst, New System.EventArgs())
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub CloseCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CloseCmd.Click
        Me.Dispose()
    End Sub

    Private Sub ReadFrm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Bounds are saved only in Normal state, so closing while maximized keeps the last
        ' restored size rather than the full-screen one.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings("MyReadLoc") = Me.Location
            My.Settings("MyReadSize") = Me.Size
        End If
        ' A minimized state is never saved, so the next Load cannot reopen the window minimized.
        If Me.WindowState <> FormWindowState.Minimized Then My.Settings("MyReadState") = Me.WindowState
    End Sub

    Private Sub ReadFrm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Me.Location = My.Settings("MyReadLoc")
        Me.Size = My.Settings("MyReadSize")
        Me.WindowState = My.Settings("MyReadState")

        ' The spinner range matches grid row indexes: with 10 rows the maximum is 9.
        UpDown1.Maximum = BoatersMailFrm.Data1.Rows.Count - 1
        ' This needs at least one selected grid row. With none, Item(0) throws before any message
        ' is shown.
        UpDown1.Value = BoatersMailFrm.Data1.SelectedRows.Item(0).Index
        DisplayEM()
    End Sub

    Private Sub ReadFrm_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Normal Or Me.WindowState = FormWindowState.Maximized Then
            ' The window is held to at least 578 by 428 pixels whenever it is not minimized.
            If Me.Width < 578 Then
                Me.Width = 578
            End If
            If Me.Height < 428 Then
                Me.Height = 428
            End If

            ' Normal state uses 8-point fields and a 10-point body, while maximized uses 12 points
            ' throughout.
            If Me.WindowState = FormWindowState.Normal Then
                FromTxt.Font = New System.Drawing.Font(FromTxt.Font.Name, 8)
                SubjectTxt.Font = New System.Drawing.Font(SubjectTxt.Font.Name, 8)
                CcTxt.Font = New System.Drawing.Font(CcTxt.Font.Name, 8)
                ReadMailTxt.Font = New System.Drawing.Font(ReadMailTxt.Font.Name, 10)
                ' MailHoldTxt keeps its font unless it is visible. DisplayEM hides it at the start
                ' of each message.
                If MailHoldTxt.Visible = True Then
                    MailHoldTxt.Font = New System.Drawing.Font(MailHoldTxt.Font.Name, 10)
                End If
                AttachedLst.Font = New System.Drawing.Font(AttachedLst.Font.Name, 8)
            Else
                FromTxt.Font = New System.Drawing.Font(FromTxt.Font.Name, 12)
                SubjectTxt.Font = New System.Drawing.Font(SubjectTxt.Font.Name, 12)
                CcTxt.Font = New System.Drawing.Font(CcTxt.Font.Name, 12)
                ReadMailTxt.Font = New System.Drawing.Font(ReadMailTxt.Font.Name, 12)
                If MailHoldTxt.Visible = True Then
                    MailHoldTxt.Font = New System.Drawing.Font(MailHoldTxt.Font.Name, 12)
                End If
                AttachedLst.Font = New System.Drawing.Font(AttachedLst.Font.Name, 12)
            End If
        End If
    End Sub

    Private Sub ReadFrm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Removes the attachments extracted to temp while this window was open. Kill raises an
        ' error when no file matches, so an empty folder is left alone.
        If Dir(Boaters.DataDirPath & "\temp\*.*") <> "" Then Kill(Boaters.DataDirPath & "\temp\*.*")
    End Sub

    Private Sub PrintCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintCmd.Click
        On Error GoTo L0
        ' The header lines and the body are staged in Boaters.TextToPrint before the main form's
        ' PrintDocument1 prints. The CC line is added only when CcTxt is not empty.
        Boaters.TextToPrint = "From: " & FromTxt.Text & vbCrLf
        Boaters.TextToPrint = Boaters.TextToPrint & "Subject: " & SubjectTxt.Text & vbCrLf
        If Not CcTxt.Text = "" Then
            Boaters.TextToPrint = Boaters.TextToPrint & "CC: " & CcTxt.Text & vbCrLf
        End If
        Boaters.TextToPrint = Boaters.TextToPrint & ReadMailTxt.Text
        BoatersMailFrm.PrintDocument1.Print()
        Exit Sub
' Any error in the steps above lands here, and its description is shown in the message box.
L0:
        MsgBox("The following printer error has happened:" & vbCrLf & Err.Description & vbCrLf & " Please fix the error and then try again to print your E-Mail.", MsgBoxStyle.Critical, "BelvaRo Printer Error Report.")
        Err.Clear()
        On Error GoTo 0
    End Sub

    Private Sub ReadMailTxt_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles ReadMailTxt.MouseUp
        ' Dividing the MouseButtons value by &H100000 turns Right (&H200000) into 2, so only a
        ' right click updates the context menu.
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        If Button = 2 Then
            ' This records "ReadMail" in WhereAmI before the menu items are enabled to match the
            ' text box.
            WhereAmI = "ReadMail"
            ' Cut, Copy and Delete need a selection, Select All needs text, and Paste needs text
            ' on the clipboard.
            If Not ReadMailTxt.SelectionLength = 0 Then
                CutMenu.Enabled = True
                CopyMenu.Enabled = True
                DeleteMenu.Enabled = True
            Else
                CutMenu.Enabled = False
                CopyMenu.Enabled = False
                DeleteMenu.Enabled = False
            End If
            If Not ReadMailTxt.Text = "" Then
                SelectMenu.Enabled = True
            Else
                SelectMenu.Enabled = False
            End If
            If My.Computer.Clipboard.ContainsText = True Then
                PasteMenu.Enabled = True
            Else
                PasteMenu.Enabled = False
            End If
        End If
    End Sub

    Sub DisplayEM()
        Dim Folder As String = ""
        ReadMailTxt.Visible = True
        MailHoldTxt.Visible = False
        AttachedLst.Enabled = True
        ' Each checked radio button overwrites Folder in turn. If none is checked, Folder stays
        ' empty and the path has no folder part.
        If BoatersMailFrm.InBoxDirRad.Checked = True Then Folder = "inbox"
        If BoatersMailFrm.OutBoxDirRad.Checked = True Then Folder = "outbox"
        If BoatersMailFrm.SentDirRad.Checked = True Then Folder = "sent"
        If BoatersMailFrm.TrashDirRad.Checked = True Then Folder = "trash"
        ' The boxes, the attachment list and the main form's hold box are cleared first, so
        ' nothing from the last message remains if decoding fills less.
        ReadMailTxt.Text = ""
        MailHoldTxt.Text = ""
        BoatersMailFrm.MailHoldTxt.Text = ""
        FromTxt.Text = ""
        SubjectTxt.Text = ""
        CcTxt.Text = ""
        AttachedLst.Items.Clear()
        ' Column 3 of the selected row holds the message number. For example, number 42 with Inbox
        ' checked gives DataDirPath\inbox\42.BMF.
        Dim Num As Integer = BoatersMailFrm.Data1.Rows(BoatersMailFrm.Data1.SelectedRows.Item(0).Index).Cells(3).Value
        Dim MailFile As String = Boaters.DataDirPath & "\" & Folder & "\" & Num & ".BMF"
        DecodeMime(MailFile, Folder, "READ")
    End Sub

    Private Sub CutMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutMenu.Click
        If Not ReadMailTxt.SelectionLength = 0 Then
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(ReadMailTxt.SelectedText)
            ' The text is placed on the clipboard first, then the selection is removed from the
            ' body.
            ReadMailTxt.SelectedText = ""
        End If

    End Sub

    Private Sub CopyMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyMenu.Click
        If Not ReadMailTxt.SelectionLength = 0 Then
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(ReadMailTxt.SelectedText)
        End If

    End Sub

    Private Sub PasteMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteMenu.Click
        If My.Computer.Clipboard.ContainsText = True Then
            ReadMailTxt.SelectedText = My.Computer.Clipboard.GetText
        End If
    End Sub

    Private Sub DeleteMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteMenu.Click
        If Not ReadMailTxt.SelectionLength = 0 Then
            ReadMailTxt.SelectedText = ""
        End If
    End Sub

    Private Sub SelectMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectMenu.Click
        If Not ReadMailTxt.Text = "" Then
            ReadMailTxt.SelectionStart = 0
            ' Selecting Len of the text from position 0 selects the whole body.
            ReadMailTxt.SelectionLength = Len(ReadMailTxt.Text)
        End If
    End Sub

    Private Sub UpDown1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles UpDown1.Scroll
        If Not DoItOnce = "" Then
            On Error Resume Next
            ' Kill raises an error when temp is empty. Resume Next together with the Err check
            ' lets the scroll go on anyway.
            Kill(Boaters.DataDirPath & "\temp\*.*")
            If Err.Number Then Err.Clear()
            ' The current row is deselected first, so SelectedRows.Item(0) in DisplayEM points at
            ' the row named by UpDown1.Value.
            BoatersMailFrm.Data1.SelectedRows.Item(0).Selected = False
            BoatersMailFrm.Data1.Rows(UpDown1.Value).Selected = True
            DisplayEM()
        End If
        DoItOnce = "Do it"
    End Sub

    Private Sub ReadFrm_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        DoItOnce = ""
    End Sub
End Class
