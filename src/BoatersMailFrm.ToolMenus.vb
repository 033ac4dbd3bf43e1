' Handles the tool-menu clicks of the main window, mostly by preparing a shared dialog form and
' then showing it modally. The formatted-message handlers fill NtsFrm either with fresh defaults
' (the next job number and the current UTC time) or with fields read line by line from a saved
' .nts file, whose line order must match the reads. Several handlers reuse the one
' OpenFileDialog1, so properties set by one stay in force for the next. Settings such as MyCall,
' DataDirPath and JbNumber are kept outside these handlers and are read or updated here. The two
' connection handlers check those settings before starting a link.
Option Strict Off
Option Explicit On

Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Math

Partial Public Class BoatersMailFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empty until the first Create click, then set to a fixed non-empty marker; as a form field it
    ''' starts empty again only with a new form instance.
    ''' </summary>
    Private NtsExplained As String

    Private Sub CreateNtsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CreateNtsMenu.Click
        ' User Clicked Create Formated Message on menu.
        Dim Mon(12) As Object
        ' Index 0 is left unused so that DateTime.Month (1 to 12) picks the abbreviation directly,
        ' e.g. month 3 gives MAR.
        Mon(1) = "JAN" : Mon(2) = "FEB" : Mon(3) = "MAR" : Mon(4) = "APR" : Mon(5) = "MAY" : Mon(6) = "JUN" ' find month and call event
        Mon(7) = "JUL" : Mon(8) = "AUG" : Mon(9) = "SEP" : Mon(10) = "OCT" : Mon(11) = "NOV" : Mon(12) = "DEC"
        ' Increments the shared job counter before the dialog opens, so each create click takes a
        ' new number.
        JbNumber = JbNumber + 1

        ' Str puts a leading space before non-negative numbers, which Trim removes: a counter of
        ' 41 becomes 42 and shows as "42".
        NtsFrm.NrTxt.Text = Trim(Str(JbNumber))
        NtsFrm.Text = "Create Formated Message"
        ' Preset default choices for the two lists, selected by position in their item lists.
        NtsFrm.PrecCombo.SelectedIndex = 3
        NtsFrm.HandCombo.SelectedIndex = 0
        ' Load current TIME from PC building MON, DAY and TIME fields
        NtsFrm.TimeTxt.Text = CStr(DateTime.UtcNow.Hour) + ":" + CStr(DateTime.UtcNow.Minute) + ":" + CStr(DateTime.UtcNow.Second)
        ' All date parts come from UTC; the time text above is not zero-padded, so 09:05:03 shows
        ' as 9:5:3.
        NtsFrm.MonthTxt.Text = CStr(Mon(DateTime.UtcNow.Month))
        NtsFrm.DayTxt.Text = Trim(Str(DateTime.UtcNow.Day))
        ' Answer our own call for CREATE MESSAGE
        NtsFrm.StnOrigTxt.Text = MyCall
        ' NtsExplained is empty only until the first click, so the explanation appears once per
        ' instance of this form.
        If NtsExplained = "" Then
            MsgBox("This message will only be shown once per activation of this software." & vbCrLf & vbCrLf & _
                   "The Formated Message that BelvaRo creates looks like the ARRL NTS message." & vbCrLf & _
                   "But it is not. I have taken the best parts of the NTS format and used them." & vbCrLf & _
                   "The only diffrence between this format at the ARRL NTS format is this format allowes the use of Punctuation." & vbCrLf & _
                   "The reason being the fact that these formated messages are designed to be sent via Packet Radio." & vbCrLf & _
                   "Changing the . character to X or R or the Word DOT does not make much sense." & vbCrLf & _
                   "The Check field is calculated on the word count periods and other Punctuation are not counted as separate words." & vbCrLf & _
                   "Note blank lines are counted as one word." & vbCrLf & _
                   "The Formated Message is used in BelvaRo so that the orginator of the message is known and structured record keeping is in force.", _
                   MsgBoxStyle.Information, "BelvaRo Formated Message Explanation")
        End If

        ' Set after the check on every click, so later clicks skip the message box.
        NtsExplained = "Been There Done That"
        ' Modal, so the handler returns only when the message dialog closes.
        NtsFrm.ShowDialog()
    End Sub

    ' Runs if Edit Formated Message is clicked on the main menu.
    Private Sub EditNtsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditNtsMenu.Click
        ' These properties persist on the shared dialog; CheckFileExists, DefaultExt and
        ' AddExtension set by the form and image handlers stay in effect here too.
        OpenFileDialog1.Title = "BelvaRo Open Formated Message"
        OpenFileDialog1.Filter = "Formated Messages|*.nts"
        OpenFileDialog1.ValidateNames = True
        OpenFileDialog1.InitialDirectory = DataDirPath
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim F2 As Short, t As String, x As Long
            ' The saved file is plain text. Each LineInput consumes the next line, so the reads
            ' below must follow the exact order in which the file was written.
            F2 = FreeFile() : FileOpen(F2, OpenFileDialog1.FileName, OpenMode.Input)
            ' Read NR off SAVED MSG line in Disk File
            NtsFrm.NrTxt.Text = LineInput(F2)
            ' FindStringExact returns -1 when the saved text matches no list item, which leaves
            ' that list with nothing selected.
            NtsFrm.PrecCombo.SelectedIndex = NtsFrm.PrecCombo.FindStringExact(LineInput(F2))
            NtsFrm.HandCombo.SelectedIndex = NtsFrm.HandCombo.FindStringExact(LineInput(F2))
            NtsFrm.StnOrigTxt.Text = LineInput(F2)
            NtsFrm.CheckTxt.Text = LineInput(F2)
            NtsFrm.PlaceOrigTxt.Text = LineInput(F2)
            NtsFrm.TimeTxt.Text = LineInput(F2)
            NtsFrm.MonthTxt.Text = LineInput(F2) : NtsFrm.DayTxt.Text = LineInput(F2)
            ' Addressee and message are stored as a line count followed by that many lines. A
            ' count of 2 with lines A and B gives "A" + CrLf + "B", and a count of 0 adds nothing.
            ' AppendText adds to whatever the box already holds.
            For x = 1 To CLng(LineInput(F2))
                NtsFrm.AddresseTxt.AppendText(If(x > 1, vbCrLf, "") & LineInput(F2))
            Next
            For x = 1 To CLng(LineInput(F2))
                NtsFrm.MsgTxt.AppendText(If(x > 1, vbCrLf, "") & LineInput(F2))
            Next
            NtsFrm.SignatureTxt.Text = LineInput(F2)
            ' Read the REC infomation from MSG in disk file
            t = LineInput(F2)
            ' "NONE" marks an empty field in the file, so the box is left unchanged.
            If t <> "NONE" Then NtsFrm.RecFromTxt.Text = t
            t = LineInput(F2)
            If t <> "NONE" Then NtsFrm.RecNetTxt.Text = t
            t = LineInput(F2)
            If t <> "NONE" Then NtsFrm.RecDateTxt.Text = t
            ' Read the SENT infomation from MSG in disk file
            t = LineInput(F2)
            If t <> "NONE" Then NtsFrm.SentToTxt.Text = t
            t = LineInput(F2)
            If t <> "NONE" Then NtsFrm.SentNetTxt.Text = t
            t = LineInput(F2)
            If t <> "NONE" Then NtsFrm.SentDateTxt.Text = t
            ' Read ALL the ORGIN DELV data in MSG in disk file
            For x = 1 To CLng(LineInput(F2))
                t = LineInput(F2)
                If t <> "NONE" Then NtsFrm.OrgInfoTxt.AppendText(If(x > 1, vbCrLf, "") & t)
            Next
            ' Read ALL the DELV VIA in MSG in disk file
            For x = 1 To CLng(LineInput(F2))
                t = LineInput(F2)
                If t <> "NONE" Then NtsFrm.DlvdTxt.AppendText(If(x > 1, vbCrLf, "") & t)
            Next
            ' The file is closed before the dialog opens.
            FileClose(F2)
            NtsFrm.Text = "Edit/Read Formated Message"
            ' Records which file was loaded, in shared state, before the edit dialog opens.
            MyFileName = OpenFileDialog1.FileName
            NtsFrm.ShowDialog()
        End If
    End Sub

    Private Sub QuickStartMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickStartMenu.Click
        ' User clicked HELP on the main menu and wants QUICK HELP on the main screen
        HelpPath = DataDirPath + "\BelvaRoHelp.rtf"
        ' HelpFrm is shown only after HelpPath points to the help file in the data folder.
        HelpFrm.ShowDialog()
    End Sub

    Private Sub PrintScreenMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintScreenMenu.Click
        ' Copies the packet screen's current text into the print dialog.
        PrintScreenFrm.PrintScreenTxt.Text = PacketTextTxt.Text
        PrintScreenFrm.ShowDialog()
    End Sub

    Private Sub LogMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogMenu.Click
        SaveLog()
    End Sub

    Private Sub SendTxtFileMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SendTxtFileMenu.Click
        OutBoxListFrm.ShowDialog()
    End Sub

    Private Sub SaveEmailMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveEmailMenu.Click
        JbFlashFrm.ShowDialog()
        ' Runs after the flash dialog closes. Both text boxes are cleared and the shared Mode
        ' string switches to SAVESENTEMAIL.
        ResponceTxt.Text = "" : TermTxt.Text = "" : Mode = "SAVESENTEMAIL"
    End Sub

    ''' <summary>
    ''' Clearing FormFilePath to Nothing marks a new form, as opposed to one opened from disk, where
    ''' OpenFormMenu_Click sets it to the chosen path.
    ''' </summary>
    Private Sub NewFormMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewFormMenu.Click
        ' Set a flag saying user clicked newform menu item
        FormFilePath = Nothing : OrintationFrm.ShowDialog()
    End Sub

    Private Sub OpenFormMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenFormMenu.Click
        OpenFileDialog1.InitialDirectory = DataDirPath
        OpenFileDialog1.Title = "BelvaRo Open Form"
        OpenFileDialog1.CheckFileExists = True
        ' DefaultExt and AddExtension let a name typed without an extension resolve to .FRM.
        OpenFileDialog1.DefaultExt = ".FRM"
        OpenFileDialog1.AddExtension = True
        OpenFileDialog1.Filter = "BelvaRo Form Files|*.FRM"

        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim F2 As Short, Response As String : Response = Nothing
            F2 = FreeFile()
            ' set file PATH and NAME in menu for use on MENU > FORM > EDIT PAGE SETUP menu item.
            FormFilePath = OpenFileDialog1.FileName
            FileOpen(F2, OpenFileDialog1.FileName, OpenMode.Input)
            ' Read ORIENTATION of PRINTOUT Recored in file in file
            Response = LineInput(F2)
            ' Only the exact text Landscape selects landscape; any other first line, including an
            ' empty one, gives portrait. Only this first line of the file is read here.
            If Response = "Landscape" Then
                DocumentFrm.PrintDocument1.DefaultPageSettings.Landscape = True
                DocumentFrm.Width = 850 : DocumentFrm.Height = 650
            Else
                DocumentFrm.PrintDocument1.DefaultPageSettings.Landscape = False
                DocumentFrm.Width = 850 : DocumentFrm.Height = 700
            End If
            ' This code sets the margins of the page
            DocumentFrm.PrintDocument1.DefaultPageSettings.Margins.Top = 0
            DocumentFrm.PrintDocument1.DefaultPageSettings.Margins.Left = 0
            DocumentFrm.PrintDocument1.DefaultPageSettings.Margins.Bottom = 0
            DocumentFrm.PrintDocument1.DefaultPageSettings.Margins.Right = 0

            ' This code sets the PANEL to cover the whole printable part of the page
            DocumentFrm.Panel1.Width = DocumentFrm.PrintDocument1.DefaultPageSettings.Bounds.Width
            ' Bounds is the page size for the current orientation. With margins at zero the panel
            ' covers the whole sheet, so this must follow the Landscape setting above.
            DocumentFrm.Panel1.Height = DocumentFrm.PrintDocument1.DefaultPageSettings.Bounds.Height

            FileClose(F2)
            DocumentFrm.ShowDialog()
        End If
    End Sub

    Private Sub ImageMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImageMenu.Click
        OpenFileDialog1.InitialDirectory = DataDirPath

        OpenFileDialog1.Title = "BelvaRo Open Image"

        OpenFileDialog1.CheckFileExists = True

        ' The filter admits four image extensions. The chosen path is stored in the image dialog's
        ' caption before it is shown.
        OpenFileDialog1.Filter = "BelvaRo Image Files|*.Bmp;*.Gif;*.Jpg;*.Tif"
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ImageFrm.Text = OpenFileDialog1.FileName
            ImageFrm.ShowDialog()
        End If
    End Sub

    Private Sub SendTxt_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles SendTxt.KeyUp
        ' Up and Down pass a keyword to SentTextRecall with no sender. The two checks are
        ' separate, and any other key does nothing.
        If e.KeyValue = Keys.Up Then
            Call SentTextRecall(Nothing, "UPARROW")
        End If
        If e.KeyValue = Keys.Down Then
            Call SentTextRecall(Nothing, "DOWNARROW")
        End If
    End Sub

    Private Sub BbsMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BbsMenu.Click
        BbsMenuFrm.ShowDialog()
    End Sub

    Private Sub AgwMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgwMenu.Click
        ' Each blank setting overwrites Result, so when several are missing the message names the
        ' last failing one in this order, e.g. stop bits rather than bits. MyBits is numeric and
        ' counts as missing when it is zero.
        Dim Result As String : Result = ""
        If MyCall = "" Then Result = "You have to enter a Station Call Sign first"
        If MyAlias = "" Then Result = "You have to enter a Station Alias first"
        If MyXflow = "" Then Result = "You have to enter a XFLOW command first"
        If MyEcho = "" Then Result = "You have to enter a ECHO Command first"
        If MyBBS = "" Then Result = "You have to enter a Connect Command for your home BBS first."
        If MyHierarchicalAdd = "" Then Result = "You have to enter your Packet Radio Hierarchical Address first."
        If MyComNum = "" Then Result = "You first have to enter a Com Port Number."
        If MyParity = "" Then Result = "You first have to enter a Parity Prameter."
        If MyBits = 0 Then Result = "You first have to enter the Bits Parmeter."
        If MyStopBits = "" Then Result = "You first have to enter the Stops Bit parmeter."
        If Result <> "" Then
            MsgBox(Result + Chr(13) + Chr(10) + "Please go to the SetupForm and fix the missing parameter.", MsgBoxStyle.Information, "BelvaRo Setup Form Error")
        Else
            ' AGW runs only when every listed setting is filled in.
            AGW()
        End If
    End Sub

    Private Sub TncMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TncMenu.Click
        ' Same checks and message as the AGW handler; only the final call differs.
        Dim Result As String : Result = ""
        If MyCall = "" Then Result = "You have to enter a Station Call Sign first"
        If MyAlias = "" Then Result = "You have to enter a Station Alias first"
        If MyXflow = "" Then Result = "You have to enter a XFLOW command first"
        If MyEcho = "" Then Result = "You have to enter a ECHO Command first"
        If MyBBS = "" Then Result = "You have to enter a Connect Command for your home BBS first."
        If MyHierarchicalAdd = "" Then Result = "You have to enter your Packet Radio Hierarchical Address first."
        If MyComNum = "" Then Result = "You first have to enter a Com Port Number."
        If MyParity = "" Then Result = "You first have to enter a Parity Prameter."
        If MyBits = 0 Then Result = "You first have to enter the Bits Parmeter."
        If MyStopBits = "" Then Result = "You first have to enter the Stops Bit parmeter."
        If Result <> "" Then
            MsgBox(Result + Chr(13) + Chr(10) + "Please go to the SetupForm and fix the missing parameter.", MsgBoxStyle.Information, "BelvaRo Setup Form Error")
        Else
            ' SCSport starts only after all checks pass.
            SCSport()
        End If
    End Sub
End Class
