' Menu and toolbar commands for the mail form. The toolbar handler dispatches most buttons to the
' matching menu handlers and handles two commands itself: aborting a serial or AGW session, and
' moving selected mail from trash back to the inbox. Mail files are found by joining DataDirPath,
' the folder chosen by the radio buttons, the row's fourth cell and ".bmf". The PrintChar field
' carries the print position from one PrintPage call to the next, so a long text spans several
' pages.
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports BelvaRo.BoatersMailFrm

Partial Public Class BoatersMailFrm
    Inherits System.Windows.Forms.Form

#Region "Main Menu"

#End Region

#Region "Other Controls"
#End Region

#Region "Toolbar"
#End Region

#Region "Form Variables"

    Private StoredIndex As Short
    Private StoredName As String
    Private StoredText As String
    ''' <summary>
    ''' Offset into TextToPrint where the next page starts. It stays at zero between print jobs
    ''' because the last page resets it.
    ''' </summary>
    Private PrintChar As Integer
    ' Session state of the serial (TncSession) and AGW (AgwSession) mail exchanges; each line
    ' pairs the two transports' names for the same thing.
    Private JbFileName2, FileNum As Short
    Private JbFileName3, msgfile2 As Short
    Private FilesSent, MailStep As Short
    Private MsgBaseName, OutboxMsgName As String
    Private rname, GLSetBBS As String
    Private TempRxCnt1, MsgIndex As Short
    Private ListOfW2kMsg(), W2kMsgIds() As String
    Private eFilenameStr, wtbLine As String
    Private LoginStr, BodyStr, promptsign, AgwPromptSign As String

#End Region

#Region "ToolBar Button Click"
    ''' <summary>
    ''' Each button is matched by its Name. The matching menu handler is called with its own menu
    ''' item as sender, so a button and its menu entry run the same code.
    ''' </summary>
    Private Sub Toolbar1_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TLCREATE.Click, TLSAVE.Click, TLSEARCH.Click, TLADDB.Click, TLREPLY.Click, TLFORWARD.Click, TLSEND.Click, TLDELETE.Click, TLKILL.Click, TLMOVE.Click
        Dim ClickedItem As ToolStripItem = CType(eventSender, ToolStripItem)
        Select Case ClickedItem.Name
            Case "TLCREATE"
                NewMailMenu_Click(NewMailMenu, New System.EventArgs())
            Case "TLSAVE"
                SaveMenu_Click(SaveMenu, New System.EventArgs())
            Case "TLSEARCH"
                SearchMenu_Click(SearchMenu, New System.EventArgs())
            Case "TLADDB"
                AddressBookMenu_Click(AddressBookMenu, New System.EventArgs())
            Case "TLREPLY"
                ReplyMenu_Click(ReplyMenu, New System.EventArgs())
            Case "TLFORWARD"
                ForwardMenu_Click(ForwardMenu, New System.EventArgs())
            Case "TLSEND"
                SendMenu_Click(SendMenu, New System.EventArgs())
            Case "TLDELETE"
                DeleteMenu_Click(DeleteMenu, New System.EventArgs())
            Case "TLKILL"
                ' Abort: clears the session mode and both response buffers, then resets whichever
                ' transport is open. When both are open, both are reset.
                Mode = Nothing
                ResponceTxt.Text = Nothing
                AgwResponce = Nothing
                Dim CommandStr As String
                If SCScom1.IsOpen = True Then
                    ' On the serial TNC, the Ctrlc value and then a D command are written, each
                    ' ended by a carriage return.
                    CommandStr = Ctrlc & vbCr
                    SCScom1.Write(CommandStr)
                    CommandStr = "D" & vbCr
                    SCScom1.Write(CommandStr)
                End If
                If AgwpePort1.IsOpen Then
                    Try
                        ' Unregistering and then re-registering MyCall resets the AGW side. A
                        ' failure in either step only shows a message, so the later steps and the
                        ' flag resets still run.
                        AgwpePort1.UnRegisterCallSign(MyCall)
                    Catch ex As Exception
                        MsgBox(ex.Message & vbCrLf & "You have to restart BelvaRo or unexpected results may happen", MsgBoxStyle.Information)
                    End Try
                    Try
                        AgwpePort1.RegisterCallSign(MyCall)
                    Catch ex As Exception
                        MsgBox(ex.Message & vbCrLf & "You have to restart BelvaRo or unexpected results may happen.", MsgBoxStyle.Information)
                    End Try
                    AgwConPath = Nothing
                    AgwConnectedFlag = False
                    AgwConnectInProgress = False
                    TermTxt.AppendText(vbCrLf & "*** Retry Count Exceeded" & vbCrLf)
                    ' The packet text box is emptied only after it passes 2,000,000,000
                    ' characters; otherwise the notice is appended to the existing text.
                    If Len(PacketTextTxt.Text) > 2000000000 Then 'arbitrary even number near 2 gigs which is word wrap limit of system textbox
                        PacketTextTxt.Text = ""
                    End If
                    PacketTextTxt.AppendText(vbCrLf & "*** Retry Count Exceeded" & vbCrLf)
                End If
            Case "TLMOVE"
                If Data1.SelectedRows.Count = 0 Then
                    MsgBox("You first have to select an item using the left mouse button.", MsgBoxStyle.Information, "BelvaRo")
                    Exit Sub
                End If
                For Each row As DataGridViewRow In Data1.SelectedRows()
                    ' The file is copied before the trash copy is deleted, so an exception in
                    ' FileCopy leaves the original in trash. If a row's fourth cell is M42,
                    ' trash\M42.bmf becomes inbox\M42.bmf.
                    FileCopy((DataDirPath & "\trash\" & row.Cells(3).Value & ".bmf"), (DataDirPath & "\inbox\" & row.Cells(3).Value & ".bmf"))
                    Kill(DataDirPath & "\trash\" & row.Cells(3).Value & ".bmf")
                Next
                ' Rebuilds the grid so the moved rows leave the trash view.
                EmailSort()
        End Select
    End Sub
#End Region


#Region "Menu Commands"
    ''' <summary>
    ''' Copies the selected mail file to a location the user picks. The folder name comes from
    ''' whichever radio button is checked.
    ''' </summary>
    Public Sub SaveMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveMenu.Click
        Dim DirName As String = ""
        If InBoxDirRad.Checked = True Then DirName = "inbox"
        If OutBoxDirRad.Checked = True Then DirName = "outbox"
        If SentDirRad.Checked = True Then DirName = "sent"
        If TrashDirRad.Checked = True Then DirName = "trash"
        Dim FileAttr As String = ""
        Dim SelectedItem As DataGridViewRow = Nothing
        If Data1.SelectedRows.Count() = 0 Then
            MsgBox("You first have to select an item using the left mouse button.", MsgBoxStyle.Information, "BelvaRo")
            Exit Sub
        Else
            ' Inbox, outbox and sent stop at the first selected row. The trash loop has no Exit
            ' For, so it keeps the last row it visits.
            Select Case DirName
                Case "inbox"
                    For Each row As DataGridViewRow In Data1.SelectedRows()
                        SelectedItem = row
                        FileAttr = DataDirPath & "\inbox\" & row.Cells(3).Value & ".bmf"
                        Exit For
                    Next
                Case "outbox"
                    For Each row As DataGridViewRow In Data1.SelectedRows()
                        SelectedItem = row
                        FileAttr = DataDirPath & "\outbox\" & row.Cells(3).Value & ".bmf"
                        Exit For
                    Next
                Case "sent"
                    For Each row As DataGridViewRow In Data1.SelectedRows()
                        SelectedItem = row
                        FileAttr = DataDirPath & "\sent\" & row.Cells(3).Value & ".bmf"
                        Exit For
                    Next
                Case "trash"
                    For Each row As DataGridViewRow In Data1.SelectedRows()
                        SelectedItem = row
                        FileAttr = DataDirPath & "\trash\" & row.Cells(3).Value & ".bmf"
                    Next

            End Select
        End If
        ' The suggested name reuses the row's fourth cell with a .txt extension. A cell value of
        ' M42 suggests M42.txt, and the saved copy keeps the .bmf contents unchanged.
        Dim DefaultFile As String = SelectedItem.Cells(3).Value & ".txt"
        SaveFileDialog1.Filter = "All Files (*.*)|*.*;"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\"
        SaveFileDialog1.Title = "BelvaRo Mail Save Form"
        SaveFileDialog1.FileName = DefaultFile
        Dim Result As DialogResult = SaveFileDialog1.ShowDialog
        ' Cancel leaves no file written.
        If Result = DialogResult.Cancel Then Exit Sub
        ' Only a mail folder is refused, so C:\Presents\note.txt is saved.
        If Not InMailFolder(SaveFileDialog1.FileName) Then
            FileCopy(FileAttr, SaveFileDialog1.FileName)
        Else
            MsgBox("You cannot save to the INBOX or OUTBOX or SENT or TRASH Folders. Please try again this time selecting a different folder.", MsgBoxStyle.Information, "BelvaRo")
        End If
    End Sub
    Public Sub SearchMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SearchMenu.Click
        SearchFrm.ShowDialog()
    End Sub
    Public Sub SendMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SendMenu.Click
        ' Needs at least one transport: the serial TNC port or the AGW port.
        If SCScom1.IsOpen = False And AgwpePort1.IsOpen = False Then
            MsgBox("You have to open the TNC port or the AGW port first", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' The BBS message strings, both response buffers and the terminal are cleared first, so
        ' the READMAIL exchange starts without text left from an earlier session.
        BbsRMStr = Nothing
        BbsKMStr = Nothing
        ResponceTxt.Text = Nothing
        AgwResponce = Nothing
        TermTxt.Text = Nothing
        Recsendmail("READMAIL")
    End Sub
    Public Sub SetupMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SetupMenu.Click
        SetupFrm.ShowDialog()
    End Sub
    Public Sub SignatureMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SignatureMenu.Click
        SigFrm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs on every folder radio click. Reply and Forward show only for the inbox, and the tenth
    ''' toolbar item shows only for trash. The grid is then reloaded for the new folder.
    ''' </summary>
    Private Sub JBMailDir(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TrashDirRad.Click, SentDirRad.Click, OutBoxDirRad.Click, InBoxDirRad.Click
        If InBoxDirRad.Checked Then
            ReplyMenu.Visible = True
            ForwardMenu.Visible = True
        Else
            ReplyMenu.Visible = False
            ForwardMenu.Visible = False
        End If

        If TrashDirRad.Checked Then
            Toolbar1.Items(9).Visible = True
        Else
            Toolbar1.Items(9).Visible = False
        End If
        EmailSort()
    End Sub
    ''' <summary>
    ''' Toggles the check mark and the toolbar's visibility together, so both always match.
    ''' </summary>
    Public Sub ToolBarMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ToolBarMenu.Click
        If ToolBarMenu.Checked = True Then
            ToolBarMenu.Checked = False
            Toolbar1.Visible = False
        Else
            ToolBarMenu.Checked = True
            Toolbar1.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Called once per page. Each call draws as much of TextToPrint as fits, starting at PrintChar,
    ''' and then asks for another page if text is left.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim elapseLen, elapseLin As Integer, rectPrintingArea As RectangleF
        Dim fntPrinterFont As New Font("Microsoft Sans Serif", 11)
        Dim fmtCtrStr As StringFormat
        Dim PrtHeight, PrtWidth As Integer, PrtMarginTop, PrtMarginLeft As Integer

        ' Figure out where to print
        With PrintDocument1.DefaultPageSettings
            ' Page settings are in hundredths of an inch. On letter paper (850 by 1100) with 100
            ' margins, this gives a width of 650 and a height of 900.
            PrtHeight = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            PrtWidth = .PaperSize.Width - .Margins.Left - .Margins.Right
            PrtMarginLeft = .Margins.Left
            PrtMarginTop = .Margins.Top
        End With

        ' Drawn in points, so the hundredths of an inch above are turned into points. Under Mono,
        ' text drawn in other page units comes out larger than MeasureString reports, and the
        ' lines counted for a page then run off its bottom.
        e.Graphics.PageUnit = GraphicsUnit.Point
        ' 0.72 turns hundredths of an inch into points. Continuing the letter example, width 650
        ' becomes 468, height 900 becomes 648 and margin 100 becomes 72. Assigning back to Integer
        ' rounds each result.
        PrtHeight = PrtHeight * 0.72 : PrtWidth = PrtWidth * 0.72 : PrtMarginLeft = PrtMarginLeft * 0.72 : PrtMarginTop = PrtMarginTop * 0.72

        ' Change Height and Width if landscape
        Dim tmpInt As Integer

        ' PaperSize keeps its portrait dimensions in landscape, so height and width are swapped.
        ' The margins are not swapped.
        If PrintDocument1.DefaultPageSettings.Landscape Then
            tmpInt = PrtHeight : PrtHeight = PrtWidth : PrtWidth = tmpInt
        End If
        ' Figure out the number of lines that will fit on a page
        Dim LinesPerPage As Integer = PrtHeight / fntPrinterFont.Height
        ' Create Rectangle Print Area for Calculations by MeasureString
        rectPrintingArea = New RectangleF(PrtMarginLeft, PrtMarginTop, PrtWidth, PrtHeight)
        ' Create StringFormat and assign LineLimit
        fmtCtrStr = New StringFormat(StringFormatFlags.LineLimit)
        ' Calculate number of chars and lines in the first page
        e.Graphics.MeasureString(Mid(TextToPrint, PrintChar + 1), fntPrinterFont, New SizeF(PrtWidth, PrtHeight), _
                                 fmtCtrStr, elapseLen, elapseLin)
        ' Print the string
        e.Graphics.DrawString(Mid(TextToPrint, PrintChar + 1), fntPrinterFont, Brushes.Black, rectPrintingArea, fmtCtrStr)


        ' Assign new starting char or continue printing or end it
        PrintChar = PrintChar + elapseLen
        ' With the LineLimit flag, MeasureString counts only characters on lines that fit whole,
        ' and elapseLen is that count. For 5000 characters with 3000 fitting, PrintChar becomes
        ' 3000 and a second page prints from Mid position 3001. Mid is one-based, hence the +1.
        If PrintChar < TextToPrint.Length Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            ' Resetting the offset lets the next print job start at the beginning of the text.
            PrintChar = 0
        End If
    End Sub

#End Region

End Class
