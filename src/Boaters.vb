' Keeps the shared settings and state that the forms read and set, and the routines that read and
' write this mail client's .bmf message files. Messages live under DataDirPath in the inbox,
' outbox, sent and trash folders. SendMail1 and SendMail2 write outbox files numbered from
' JbFileName. EmailSort reads a folder back into BoatersMailFrm.Data1 and rewrites each Date
' header into the year/month/day_time form that GetMydate and ForEmailDate produce. SCSport
' toggles the serial TNC link and AGW toggles the AGW link, and neither opens while the other is
' open. The date routines switch the current thread to the en-US culture and leave it that way.
Option Explicit On
Imports System.Threading
Imports System.Globalization
Module Boaters
#Region "Windows Declarations"
    'Global Default Directory Information
    Public DataDirPath As String = My.Application.Info.DirectoryPath
    ''' <summary>
    ''' Index of the NameLst entry that the address book's Edit hands to EditAddFrm. AddSort also
    ''' uses it to hold its FreeFile number.
    ''' </summary>
    Public XindexNameLst As Short
    ''' <summary>
    ''' Number of the last outbox file created. SendMail1, and SendMail2 when not editing, add one
    ''' and then name the new file after it, so with 6 stored the next file is outbox\7.bmf.
    ''' WriteIni saves it as the line after [020].
    ''' </summary>
    Public JbFileName As Short
    Public MyCall As String
    Public MyComNum As String
    Public ShoreCallSign As String
    Public ShoreIndex As Short
    ''' <summary>
    ''' Shared text state. SCSport sets it to STARTUP just before it sends MyXflow to a port it has
    ''' just opened.
    ''' </summary>
    Public Mode As String
    Public TextToPrint As String
    Public JBOnlyOnceFlag As Boolean
    Public EdCaptionTxt As String
    Public Signature As String
    Public WhereAmI As String
    Public UtcTime As Date
    Public Ctrlc As String
    Public Ctrld As String
    Public MyAlias As String
    Public MyXflow As String
    Public MyEcho As String
    Public MyBits As Short
    ''' <summary>
    ''' Copied into SCScom1.BaudRate each time SCSport opens the port. It holds 9600 until something
    ''' else assigns it.
    ''' </summary>
    Public MyBaud As Short = 9600
    Public MyParity As String
    Public MyStopBits As String
    Public MyHierarchicalAdd As String
    ''' <summary>
    ''' Transport tag that SendMail1 and SendMail2 write as the first line of every outbox file.
    ''' SendMail2 accepts only values that start with SP, SMTP: or GATEWAY, and resets it to "SP "
    ''' when it refuses one.
    ''' </summary>
    Public SendWhat As String
    Public JbNumber As Integer
    ''' <summary>
    ''' Shared by EmailSort and AddSort to hold the current Dir() result. EmailSort walks a folder
    ''' through it, so it is empty once a listing finishes.
    ''' </summary>
    Public MyFileName As String
    Public JJBNumber As Short
    Public MyWinLink As String
    Public MyGateWay As String
    Public MyBBS As String
    Public StatusFlag As Boolean
    Public MyControl As Control
    Public FormFilePath As String
    Public HelpPath As String
    'Agwpe Variables
    Public MyAgwIpAdd As String = "127.0.0.1"
    ''' <summary>
    ''' AGW copies MyAgwIpAdd and MyAgwIpPort into AgwpePort1.Host and Port each time it opens the
    ''' link.
    ''' </summary>
    Public MyAgwIpPort As String = "8000"
    Public MyAgwPortNum As String = "1"
    Public MyAgwBeacon As String = "AGWPE Version No Mail Box"
    ''' <summary>
    ''' AGW sets this back to Nothing whenever it closes the link.
    ''' </summary>
    Public AgwConPath As String = Nothing 'Agw path the BBS connected to
    Public AgwConnectedFlag As Boolean = False
    Public AgwConnectInProgress As Boolean = False
    Public AgwResponce As String = Nothing
    Public BbsTypeConnect As String = Nothing
    Public WinTypeConnect As String = Nothing
    Public GateTypeConnect As String = Nothing
    Public AGWBeaconTime As Short = 10
    'Glb Global choice & status variables
    Public GLBbsIdTxt, GLBbsPromptTxt As String
    Public GLListMineTxt, GLSendMsgTxt, GLRemMyMsgTxt, GLReadMsgTxt, GLEndOFMsgTxt, GLMsgNumTxt, GLSendSubTxt, GLEnterBodyTxt, GLFromTxt, GLToTxt, GLDateTimeTxt, GLSubjectTxt, GLBbsdisTxt, GLSendBullTxt As String
    Public BbsRMStr, BbsKMStr As String
    ''' <summary>
    ''' WriteIni joins these 0-based arrays into slash-separated lines. It calls UBound on each
    ''' array it reaches, so those arrays must be allocated. The Win and Gate arrays below follow
    ''' the same rule.
    ''' </summary>
    Public BbsNode() As String
    Public BbsNodeDisCmd() As String
    Public BbsNodePrompt() As String
    Public WinNode() As String
    Public WinNodeDisCmd() As String
    Public WinNodePrompt() As String
    Public GateNode() As String
    Public GateNodeDisCmd() As String
    Public GateNodePrompt() As String
    Public ConnectedToWhat As String
    Public NodeNumber As Short


#End Region
    ''' <summary>
    ''' Fills BoatersMailFrm.Data1 with one row per .bmf file in the folder picked by the four radio
    ''' buttons: sender or recipient, subject, rewritten date, and file name without .bmf. The first
    ''' file is handled before the While loop and every later file inside it, with the same header
    ''' scan and date rules. Any change to those rules must be made in both places.
    ''' </summary>
    Public Sub EmailSort()
        Dim DirectoryChoice As String = ""
        ' Index 0 is left empty so that a month number from 1 to 12 indexes its three-letter name
        ' directly.
        Dim MonArr(12) As String
        Dim MonNum As Short
        Dim DateNumber As String
        Dim YearTxt As String
        Dim DayTxt As String
        Dim TimeTxt As String
        Dim FileNumber As Short
        Dim ToTxt As String = ""
        Dim SubjectTxt As String = ""
        Dim FromTxt As String
        Dim DateTxt As String = ""
        Dim TextTxt As String
        'Monthly Array
        MonArr(1) = "Jan"
        MonArr(2) = "Feb"
        MonArr(3) = "Mar"
        MonArr(4) = "Apr"
        MonArr(5) = "May"
        MonArr(6) = "Jun"
        MonArr(7) = "Jul"
        MonArr(8) = "Aug"
        MonArr(9) = "Sep"
        MonArr(10) = "Oct"
        MonArr(11) = "Nov"
        MonArr(12) = "Dec"
        ' If no button is checked, DirectoryChoice stays empty and the search uses an empty folder
        ' name.
        If BoatersMailFrm.InBoxDirRad.Checked = True Then DirectoryChoice = "inbox"
        If BoatersMailFrm.OutBoxDirRad.Checked = True Then DirectoryChoice = "outbox"
        If BoatersMailFrm.SentDirRad.Checked = True Then DirectoryChoice = "sent"
        If BoatersMailFrm.TrashDirRad.Checked = True Then DirectoryChoice = "trash"
        ' The rows are cleared first, so the grid shows only the files of the folder being listed.
        BoatersMailFrm.Data1.Rows.Clear()
        ' One file number serves every message. This works because each file is closed before the
        ' next one is opened.
        FileNumber = FreeFile()
        ' Dir with a pattern starts the enumeration. Each later Dir() with no argument returns the
        ' next match, and an empty string when no match is left.
        MyFileName = Dir(DataDirPath & "\" & DirectoryChoice & "\" & "*.bmf")
        If MyFileName <> "" Then
            FileOpen(FileNumber, DataDirPath & "\" & DirectoryChoice & "\" & MyFileName, OpenMode.Input)
            Do Until EOF(FileNumber)
                TextTxt = LineInput(FileNumber)
                ' Header values are cut at fixed offsets that assume one space after the colon:
                ' Date: and From: take the text from character 7, To: from 5, and Subject: from
                ' 10. UCase makes the tests ignore case, and a header that appears again later
                ' overwrites the earlier value.
                If Left(UCase(TextTxt), 5) = "DATE:" Then DateTxt = Mid(TextTxt, 7)
                ' Outbox and sent messages are listed by recipient, and the other folders by
                ' sender. Both land in ToTxt and in the same grid column.
                If DirectoryChoice = "outbox" Or DirectoryChoice = "sent" Then
                    If Left(UCase(TextTxt), 3) = "TO:" Then ToTxt = Mid(TextTxt, 5)
                Else
                    If Left(UCase(TextTxt), 5) = "FROM:" Then ToTxt = Mid(TextTxt, 7)
                End If
                If Left(UCase(TextTxt), 8) = "SUBJECT:" Then SubjectTxt = Mid(TextTxt, 10)
                ' Scanning stops once all three headers are found, so body lines that look like
                ' headers are only reached when a header is missing.
                If ToTxt <> "" And SubjectTxt <> "" And DateTxt <> "" Then Exit Do
            Loop
            FileClose(FileNumber)
            ' These defaults are used for the grid only. The file is not changed when the sender
            ' or subject is missing.
            If ToTxt = "" Then ToTxt = "No From address"
            If SubjectTxt = "" Then SubjectTxt = "No Subject"
            'Check date and if no date add date then
            If DateTxt = "" Then
                ' An undated message gets the comma-style date from GetSendDate. It is written
                ' into the file through ReadTxt as a new second line, so the next listing finds
                ' it, and the DateTxt in memory then goes through the comma branch below.
                DateTxt = GetSendDate()
                BoatersMailFrm.ReadTxt.Text = ""
                BoatersMailFrm.ReadTxt.LoadFile(DataDirPath & "\" & DirectoryChoice & "\" & MyFileName, RichTextBoxStreamType.PlainText)
                ' Lines(0) is the first line. A zero-length selection at its end makes
                ' SelectedText insert there instead of replacing any text.
                BoatersMailFrm.ReadTxt.Select(Len(BoatersMailFrm.ReadTxt.Lines(0)), 0)
                BoatersMailFrm.ReadTxt.SelectedText = vbCrLf & "Date: " & DateTxt
                ' Saving as PlainText rewrites the whole message file with the inserted line.
                ' ReadTxt is emptied again afterwards.
                BoatersMailFrm.ReadTxt.SaveFile(DataDirPath & "\" & DirectoryChoice & "\" & MyFileName, RichTextBoxStreamType.PlainText)
                BoatersMailFrm.ReadTxt.Text = ""
            End If
            '*******************
            'Date work section
            '*******************
            DateNumber = ""
            'Test to see if using either BelvaRo Format, Winlink or Real Format is in use and convert to BelvaRo format
            If Mid(DateTxt, 4, 1) = "," Then
                'Winlink Email
                DayTxt = Mid(DateTxt, 6, 2)
                ' Comma form, for example "Wed, 05 Mar 2003 15:22:11". The day is characters 6-7,
                ' the month name 9-11, the year 13-16 and the time 18-25, and ForEmailDate turns
                ' them into 2003/03/05_15:22:11.
                For MonNum = 1 To 12
                    If Mid(DateTxt, 9, 3) = MonArr(MonNum) Then
                        ' Str puts a leading space before a positive number and LTrim removes it.
                        ' A one-digit month then gets a leading zero, so 3 becomes "03".
                        DateNumber = LTrim(Str(MonNum))
                        If Len(DateNumber) = 1 Then DateNumber = "0" & DateNumber
                        Exit For
                    End If
                Next MonNum
                ' A month name that matches none of the twelve entries makes the date the current
                ' UTC time from GetMydate, with nothing taken from the message.
                If DateNumber = "" Then
                    DateTxt = GetMydate()
                Else
                    YearTxt = Mid(DateTxt, 13, 4)
                    TimeTxt = Mid(DateTxt, 18, 8)
                    DateTxt = ForEmailDate(YearTxt, DateNumber, DayTxt, TimeTxt)
                End If
            ElseIf Mid(DateTxt, 4, 1) = " " Then
                'real email
                For MonNum = 1 To 12
                    ' Space form, for example "Wed Mar  5 15:22:11 2003". The month is at 5-7, the
                    ' day at 9-10 (" 5" is padded to "05"), the time at 12-19 and the year at
                    ' 21-24.
                    If Mid(DateTxt, 5, 3) = MonArr(MonNum) Then
                        DateNumber = LTrim(Str(MonNum))
                        If Len(DateNumber) = 1 Then DateNumber = "0" & DateNumber
                        Exit For
                    End If
                Next MonNum
                If DateNumber = "" Then
                    DateTxt = GetMydate()
                Else
                    DayTxt = Mid(DateTxt, 9, 2)
                    If Left(DayTxt, 1) = " " Then
                        DayTxt = LTrim(DayTxt)
                        DayTxt = "0" & DayTxt

                    End If
                    TimeTxt = Mid(DateTxt, 12, 8)
                    YearTxt = Mid(DateTxt, 21, 4)
                    DateTxt = ForEmailDate(YearTxt, DateNumber, DayTxt, TimeTxt)
                End If
            Else
                ' The remaining shapes are told apart by the fourth character. A month name
                ' starting there means a day-first form; anything else is tried as year-first with
                ' a slash at position 5.
                Select Case Mid(DateTxt, 4, 1)
                    Case "J", "F", "M", "A", "S", "O", "N", "D"
                        Select Case Mid(DateTxt, 4, 3)
                            Case "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"
                                ' A dash at position 3 marks the short form "05-Mar 15:22" or
                                ' "05-Mar 15:22 2003". That time has no seconds, so ":00" is
                                ' appended.
                                If Mid(DateTxt, 3, 1) = "-" Then
                                    For MonNum = 1 To 12
                                        If Mid(DateTxt, 4, 3) = MonArr(MonNum) Then
                                            DateNumber = LTrim(Str(MonNum))
                                            If Len(DateNumber) = 1 Then DateNumber = "0" & DateNumber
                                            Exit For
                                        End If
                                    Next MonNum
                                    If DateNumber = "" Then
                                        DateTxt = GetMydate()
                                        Exit Select
                                    Else
                                        DayTxt = Mid(DateTxt, 1, 2)
                                        TimeTxt = Mid(DateTxt, 8, 5)
                                        TimeTxt = TimeTxt & ":00"
                                        ' Twelve characters or fewer means no year was given, so
                                        ' the year comes from the local clock (Now, not UTC).
                                        ' Longer text takes the year from characters 14-17.
                                        If Len(DateTxt) <= 12 Then
                                            Dim NowDate As Date = Now
                                            YearTxt = Trim(Str(NowDate.Year))
                                        Else
                                            YearTxt = Mid(DateTxt, 14, 4)
                                        End If
                                        DateTxt = ForEmailDate(YearTxt, DateNumber, DayTxt, TimeTxt)
                                    End If
                                Else
                                    For MonNum = 1 To 12
                                        If Mid(DateTxt, 4, 3) = MonArr(MonNum) Then
                                            DateNumber = LTrim(Str(MonNum))
                                            If Len(DateNumber) = 1 Then DateNumber = "0" & DateNumber
                                            Exit For
                                        End If
                                    Next MonNum
                                    If DateNumber = "" Then
                                        DateTxt = GetMydate()
                                        Exit Select
                                    Else
                                        ' Space-separated day-first form, for example "05 Mar 2003
                                        ' 15:22:11" or " 5 Mar 2003 15:22:11". The day at 1-2 is
                                        ' padded to two digits, the year is at 8-11 and the time
                                        ' at 13-20.
                                        DayTxt = Mid(DateTxt, 1, 2)
                                        If Left(DayTxt, 1) = " " Then
                                            DayTxt = LTrim(DayTxt)
                                            DayTxt = "0" & DayTxt

                                        End If
                                        TimeTxt = Mid(DateTxt, 13, 8)
                                        YearTxt = Mid(DateTxt, 8, 4)
                                        DateTxt = ForEmailDate(YearTxt, DateNumber, DayTxt, TimeTxt)
                                    End If
                                End If
                            Case Else
                                DateTxt = GetMydate()
                        End Select
                    Case Else
                        ' Year-first form, for example "2003/03/05_15:22:11", the form this
                        ' routine produces. The parts are taken as they stand, but only hours and
                        ' minutes are read, so the seconds always come out as 00
                        ' (2003/03/05_15:22:00).
                        If Mid(DateTxt, 5, 1) = "/" Then
                            YearTxt = Mid(DateTxt, 1, 4)
                            DateNumber = Mid(DateTxt, 6, 2)
                            DayTxt = Mid(DateTxt, 9, 2)
                            TimeTxt = Mid(DateTxt, 12, 5)
                            TimeTxt = TimeTxt & ":00"
                            DateTxt = ForEmailDate(YearTxt, DateNumber, DayTxt, TimeTxt)
                        Else
                            ' Any other text, such as "2003-03-05" with no slash at position 5, is
                            ' replaced by the current UTC time.
                            DateTxt = GetMydate()
                            Exit Select
                        End If
                End Select
            End If
            'Populate Data Grid View
            If InStr(ToTxt, ",") <> 0 Then
                ' Only the text before the first comma is shown, so a folded To: line "a," shows
                ' as "a". LineInput returns one line at a time, so the continuation lines of a
                ' multi-address header never reach this point.
                FromTxt = Mid(ToTxt, 1, InStr(ToTxt, ",") - 1)
            Else
                FromTxt = ToTxt
            End If
            'Populate the Grid
            BoatersMailFrm.Data1.Rows.Add(FromTxt, SubjectTxt, DateTxt, Mid(MyFileName, 1, Len(MyFileName) - 4))
            ' The fourth column added above is the file name minus its four-character ".bmf", so
            ' 7.bmf gives 7; SendMail2 rebuilds the path from it when editing. Dir() now continues
            ' the same enumeration for the remaining files.
            MyFileName = Dir()
            While MyFileName <> ""
                'Initialse For next record
                ToTxt = ""
                DateTxt = ""
                SubjectTxt = ""
                ' The header values were reset just above, so nothing from the previous message
                ' carries over into this file's row.
                If MyFileName <> "" Then
                    FileOpen(FileNumber, DataDirPath & "\" & DirectoryChoice & "\" & MyFileName, OpenMode.Input)
                    Do Until EOF(FileNumber)
                        TextTxt = LineInput(FileNumber)
                        If Left(UCase(TextTxt), 5) = "DATE:" Then DateTxt = Mid(TextTxt, 7)
                        If DirectoryChoice = "outbox" Or DirectoryChoice = "sent" Then
                            If Left(UCase(TextTxt), 3) = "TO:" Then ToTxt = Mid(TextTxt, 5)
                        Else
                            If Left(UCase(TextTxt), 5) = "FROM:" Then ToTxt = Mid(TextTxt, 7)
                        End If
                        If Left(UCase(TextTxt), 8) = "SUBJECT:" Then SubjectTxt = Mid(TextTxt, 10)
                        If DateTxt <> "" And ToTxt <> "" And SubjectTxt <> "" Then Exit Do
                    Loop
                    FileClose(FileNumber)
                    If ToTxt = "" Then ToTxt = "No From address"
                    If SubjectTxt = "" Then SubjectTxt = "No Subject"
                    'Check date and if no date add date then
                    If DateTxt = "" Then
                        DateTxt = GetSendDate()
                        BoatersMailFrm.ReadTxt.Text = ""
                        BoatersMailFrm.ReadTxt.LoadFile(DataDirPath & "\" & DirectoryChoice & "\" & MyFileName, RichTextBoxStreamType.PlainText)
                        BoatersMailFrm.ReadTxt.Select(Len(BoatersMailFrm.ReadTxt.Lines(0)), 0)
                        BoatersMailFrm.ReadTxt.SelectedText = vbCrLf & "Date: " & DateTxt
                        BoatersMailFrm.ReadTxt.SaveFile(DataDirPath & "\" & DirectoryChoice & "\" & MyFileName, RichTextBoxStreamType.PlainText)
                        BoatersMailFrm.ReadTxt.Text = ""
                    End If
                    '*******************
                    'Date work section
                    '*******************
                    DateNumber = ""
                    ' Same date rules as for the first file, written here as one Select Case on
                    ' the fourth character. The comma and space cases are tested before the
                    ' month-letter case, just as in the If/ElseIf chain above.
                    Select Case Mid(DateTxt, 4, 1)
                        Case ","
                            'Winlink Email
                            DayTxt = Mid(DateTxt, 6, 2)
                            For MonNum = 1 To 12
                                If Mid(DateTxt, 9, 3) = MonArr(MonNum) Then
                                    DateNumber = LTrim(Str(MonNum))
                                    If Len(DateNumber) = 1 Then DateNumber = "0" & DateNumber
                                    Exit For
                                End If
                            Next MonNum
                            If DateNumber = "" Then
                                DateTxt = GetMydate()
                            Else
                                YearTxt = Mid(DateTxt, 13, 4)
                                TimeTxt = Mid(DateTxt, 18, 8)
                                DateTxt = ForEmailDate(YearTxt, DateNumber, DayTxt, TimeTxt)
                            End If
                        Case " "
                            For MonNum = 1 To 12
                                If Mid(DateTxt, 5, 3) = MonArr(MonNum) Then
                                    DateNumber = LTrim(Str(MonNum))
                                    If Len(DateNumber) = 1 Then DateNumber = "0" & DateNumber
                                    Exit For
                                End If
                            Next MonNum
                            If DateNumber = "" Then
                                DateTxt = GetMydate()
                            Else
                                DayTxt = Mid(DateTxt, 9, 2)
                                If Left(DayTxt, 1) = " " Then
                                    DayTxt = LTrim(DayTxt)
                                    DayTxt = "0" & DayTxt
                                End If
                                TimeTxt = Mid(DateTxt, 12, 8)
                                YearTxt = Mid(DateTxt, 21, 4)
                                DateTxt = ForEmailDate(YearTxt, DateNumber, DayTxt, TimeTxt)
                            End If
                        Case "J", "F", "M", "A", "S", "O", "N", "D"
                            Select Case Mid(DateTxt, 4, 3)
                                Case "Jan", "Feb", "Mar", "Apr", "May", "Jun", "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"
                                    If Mid(DateTxt, 3, 1) = "-" Then
                                        For MonNum = 1 To 12
                                            If Mid(DateTxt, 4, 3) = MonArr(MonNum) Then
                                                DateNumber = LTrim(Str(MonNum))
                                                If Len(DateNumber) = 1 Then DateNumber = "0" & DateNumber
                                                Exit For
                                            End If
                                        Next MonNum
                                        If DateNumber = "" Then
                                            DateTxt = GetMydate()
                                        Else
                                            DayTxt = Mid(DateTxt, 1, 2)
                                            TimeTxt = Mid(DateTxt, 8, 5)
                                            TimeTxt = TimeTxt & ":00"
                                            If Len(DateTxt) <= 12 Then
                                                Dim NowDate As Date = Now
                                                YearTxt = Trim(Str(NowDate.Year))
                                            Else
                                                YearTxt = Mid(DateTxt, 14, 4)
                                            End If
                                            DateTxt = ForEmailDate(YearTxt, DateNumber, DayTxt, TimeTxt)
                                        End If
                                    Else
                                        For MonNum = 1 To 12
                                            If Mid(DateTxt, 4, 3) = MonArr(MonNum) Then
                                                DateNumber = LTrim(Str(MonNum))
                                                If Len(DateNumber) = 1 Then DateNumber = "0" & DateNumber
                                                Exit For
                                            End If
                                        Next MonNum
                                        If DateNumber = "" Then
                                            DateTxt = GetMydate()
                                        Else
                                            DayTxt = Mid(DateTxt, 1, 2)
                                            If Left(DayTxt, 1) = " " Then
                                                DayTxt = LTrim(DayTxt)
                                                DayTxt = "0" & DayTxt
                                            End If
                                            TimeTxt = Mid(DateTxt, 13, 8)
                                            YearTxt = Mid(DateTxt, 8, 4)
                                            DateTxt = ForEmailDate(YearTxt, DateNumber, DayTxt, TimeTxt)
                                        End If
                                    End If
                                Case Else
                                    DateTxt = GetMydate()
                            End Select
                        Case Else
                            If Mid(DateTxt, 5, 1) = "/" Then
                                YearTxt = Mid(DateTxt, 1, 4)
                                DateNumber = Mid(DateTxt, 6, 2)
                                DayTxt = Mid(DateTxt, 9, 2)
                                TimeTxt = Mid(DateTxt, 12, 5)
                                TimeTxt = TimeTxt & ":00"
                                DateTxt = ForEmailDate(YearTxt, DateNumber, DayTxt, TimeTxt)
                            Else
                                DateTxt = GetMydate()
                            End If
                    End Select
                    'Populate Data Grid View
                    If InStr(ToTxt, ",") <> 0 Then
                        FromTxt = Mid(ToTxt, 1, InStr(ToTxt, ",") - 1)
                    Else
                        FromTxt = ToTxt
                    End If
                    ' Rows are added in the order Dir() returns the files, not by date.
                    BoatersMailFrm.Data1.Rows.Add(FromTxt, SubjectTxt, DateTxt, Mid(MyFileName, 1, Len(MyFileName) - 4))
                End If
                MyFileName = Dir()
            End While
        End If
    End Sub
    ''' <summary>
    ''' Reloads the address book from addressbook.bmf in DataDirPath into a pair of sorting lists
    ''' and a display pair filled from them. Each line holds a name and an address separated by
    ''' Chr(1). A line without that character hands Mid a negative length, which raises an
    ''' exception. A missing file leaves all four lists empty.
    ''' </summary>
    Public Sub AddSort()
        'address book at this time is a bmf file
        Dim I As Short
        Dim Address As String = ""
        Dim MyName As String
        Dim TextTxt As String
        Dim DropRowNumber As Long
        AddBookFrm.NameLst.Items.Clear()
        AddBookFrm.NameSortLst.Items.Clear()
        AddBookFrm.AddressLst.Items.Clear()
        AddBookFrm.AddressSortLst.Items.Clear()
        XindexNameLst = FreeFile()
        MyFileName = Dir(DataDirPath & "\" & "addressbook.bmf")
        If MyFileName <> "" Then
            FileOpen(XindexNameLst, DataDirPath & "\" & "addressbook.bmf", OpenMode.Input)
            Do Until EOF(XindexNameLst)
                TextTxt = LineInput(XindexNameLst)
                I = I + 1
                ' Items.Add returns the index where the name landed, which in a sorted list box is
                ' its sorted position. Inserting the address at that same index keeps
                ' AddressSortLst row-aligned with NameSortLst. For example, with lines
                ' "Bob<1>addrB" then "Al<1>addrA" in a sorted list, Al lands at 0 and addrA is
                ' inserted at 0, ahead of addrB.
                DropRowNumber = AddBookFrm.NameSortLst.Items.Add(Mid(TextTxt, 1, InStr(TextTxt, Chr(1)) - 1))
                AddBookFrm.AddressSortLst.Items.Insert(DropRowNumber, Mid(TextTxt, InStr(TextTxt, Chr(1)) + 1))
            Loop
            FileClose(XindexNameLst)
            ' The aligned pairs are copied in order, so an index into NameLst also selects the
            ' matching entry in AddressLst.
            For I = 0 To AddBookFrm.NameSortLst.Items.Count - 1
                MyName = AddBookFrm.NameSortLst.Items.Item(I)
                Address = AddBookFrm.AddressSortLst.Items.Item(I)
                AddBookFrm.NameLst.Items.Add(MyName)
                AddBookFrm.AddressLst.Items.Add(Address)
            Next I
        End If
    End Sub
    ''' <summary>
    ''' Returns the current UTC time with each part padded to two digits (the year is left as it
    ''' is). EmailSort uses it as the fallback whenever a message's date cannot be read. It also
    ''' stores the time in the shared UtcTime field.
    ''' </summary>
    Public Function GetMydate() As String
        'used to record and transmit from/date first line 
        'Printed in form: 2003/03/05_15:22:11
        Dim MyDate, MyMonth, MyYear, MyDay, MyTime, MyMinute, MySecond As String
        ' The switch to en-US stays in effect after this call, so later parsing and formatting on
        ' this thread also uses en-US.
        If (Thread.CurrentThread.CurrentCulture.ToString <> "en-US") Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US", False)
        End If
        UtcTime = System.DateTime.UtcNow
        MyMonth = LTrim(Str(Month(UtcTime)))
        MyDay = LTrim(Str(DateAndTime.Day(UtcTime)))
        MyYear = LTrim(Str(Year(UtcTime)))
        MyTime = LTrim(Str(Hour(UtcTime)))
        MyMinute = LTrim(Str(Minute(UtcTime)))
        MySecond = LTrim(Str(Second(UtcTime)))
        ' Each part from Str is trimmed and then padded: hour 9 gives " 9", then "9", then "09".
        If Len(MyMonth) = 1 Then MyMonth = "0" & MyMonth
        If Len(MyDay) = 1 Then MyDay = "0" & MyDay
        If Len(MyYear) = 1 Then MyYear = "0" & MyYear
        If Len(MyTime) = 1 Then MyTime = "0" & MyTime
        If Len(MyMinute) = 1 Then MyMinute = "0" & MyMinute
        If Len(MySecond) = 1 Then MySecond = "0" & MySecond
        MyDate = MyYear & "/" & MyMonth & "/" & MyDay & "_" & MyTime & ":" & MyMinute & ":" & MySecond
        Return MyDate
    End Function
    ''' <summary>
    ''' Toggles the serial TNC link. When SCScom1 is closed, it configures and opens the port,
    ''' discards old input and sends MyXflow; when the port is open, it discards input and closes
    ''' it. TncMenu.Checked follows the result. The port is not opened while AgwpePort1 is open.
    ''' </summary>
    Public Sub SCSport()
        Dim Terminator As String = Chr(27)
        Dim ComLine As String
        Dim ex As Exception
        BoatersMailFrm.ResponceTxt.Text = ""
        If BoatersMailFrm.SCScom1.IsOpen = False Then
            If BoatersMailFrm.AgwpePort1.IsOpen = True Then
                MsgBox("The AGW Port is open. You cannot have the TNC and AGW Ports open at the same time. Please close the AGW port first.", MsgBoxStyle.Information)
                Exit Sub
            End If
            BoatersMailFrm.MonitorTxt.Visible = False
            ' Port settings come from the shared fields. A MyParity or MyStopBits value that
            ' matches none of the cases leaves that property as it was.
            BoatersMailFrm.SCScom1.PortName = MyComNum
            BoatersMailFrm.SCScom1.BaudRate = MyBaud
            Select Case MyParity
                Case "Even"
                    BoatersMailFrm.SCScom1.Parity = IO.Ports.Parity.Even
                Case "Mark"
                    BoatersMailFrm.SCScom1.Parity = IO.Ports.Parity.Mark
                Case "None"
                    BoatersMailFrm.SCScom1.Parity = IO.Ports.Parity.None
                Case "Odd"
                    BoatersMailFrm.SCScom1.Parity = IO.Ports.Parity.Odd
                Case "Space"
                    BoatersMailFrm.SCScom1.Parity = IO.Ports.Parity.Space
            End Select

            BoatersMailFrm.SCScom1.DataBits = MyBits
            Select Case MyStopBits
                Case "None"
                    BoatersMailFrm.SCScom1.StopBits = IO.Ports.StopBits.None
                Case "One"
                    BoatersMailFrm.SCScom1.StopBits = IO.Ports.StopBits.One
                Case "One Point Five"
                    BoatersMailFrm.SCScom1.StopBits = IO.Ports.StopBits.OnePointFive
                Case "Two"
                    BoatersMailFrm.SCScom1.StopBits = IO.Ports.StopBits.Two
            End Select
            ' If Open fails, the routine returns before TncMenu is set, so the menu still shows
            ' the link as off.
            Try
                BoatersMailFrm.SCScom1.Open()
            Catch ex
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error Opening Com port")
                If BoatersMailFrm.SCScom1.IsOpen = True Then
                    BoatersMailFrm.SCScom1.Close()
                End If
                Exit Sub
            End Try
            ' Anything the TNC buffered before this point is discarded, so later reads start with
            ' replies to commands sent from here. (ReadExisting is not used to drain it: under Mono
            ' it waits forever when nothing has arrived.)
            BoatersMailFrm.SCScom1.DiscardInBuffer()
            BoatersMailFrm.ResponceTxt.Text = ""
            'Send Xflow (mostly) to the TNC 
            Mode = "STARTUP"
            ' Mode is set to STARTUP before this first write, so it already holds that value when
            ' the TNC answers. The write runs under whatever WriteTimeout the port already had, so
            ' a TNC that is off shows up here as a TimeoutException.
            Try
                ComLine = MyXflow & Chr(13)
                BoatersMailFrm.SCScom1.Write(ComLine)
            Catch TimeoutEx As TimeoutException
                MsgBox("Your TNC is either off or your TNC cable is disconnected. BelvaRo will close when you click on the Ok button.", MsgBoxStyle.Critical, "BelvaRo TNC Error")
                BoatersMailFrm.Close()
            End Try
            ' -1 is SerialPort.InfiniteTimeout. After the startup write, later writes wait instead
            ' of timing out.
            BoatersMailFrm.SCScom1.WriteTimeout = -1
            BoatersMailFrm.TncMenu.Checked = True
        Else
            ' Unread input is discarded before the port closes.
            BoatersMailFrm.SCScom1.DiscardInBuffer()
            BoatersMailFrm.SCScom1.Close()
            BoatersMailFrm.TncMenu.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Builds one outbox .bmf file. Its layout is the transport tag, "BelvaRo", the headers, a
    ''' blank line, the body, then any Base64 parts, ending with /EX. MessageID is the only failure
    ''' signal, set to "No Good" when an attachment limit is exceeded, and no file is written in
    ''' that case.
    ''' </summary>
    Public Sub SendMail1(ByRef ToArray() As String, ByRef sDate As String, ByRef MessageID As String, ByRef CCarray() As String, ByRef SubJect As String)
        'This sub copies sFileText to outbox bmf file
        Dim EnCode As String
        Dim FileContents() As Byte
        Dim FileNumber As Short
        Dim BytesOfAttachment As Integer
        Dim FileNum As Short
        Dim AttachNum As Short
        Dim myFile As String = ""
        Dim attach As String
        Dim FileName As String
        Dim ToTxt As String
        'Check Attached file size
        If CreateMailFrm.AttachLst.Items.Count <> 0 Then
            ' Two limits are checked before anything is written: each attachment may be at most
            ' 61440 bytes, and so may the running total. Three files of 25000 bytes each pass this
            ' loop, but the total reaches 75000 on the third file and the mail is refused.
            For FileNum = 0 To CreateMailFrm.AttachLst.Items.Count - 1
                If FileLen(CreateMailFrm.AttachLst.Items.Item(FileNum)) > 61440 Then
                    MsgBox("Attached file " & CreateMailFrm.AttachLst.Items.Item(FileNum) & " is larger than 60k. 60k is the maximum size for an attachment. Please remove the attached file and try again.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "BelvaRo")
                    MessageID = "No Good"
                    Exit Sub
                End If
            Next
        End If
        'Check total attached files size
        If CreateMailFrm.AttachLst.Items.Count > 0 Then
            For FileNum = 0 To CreateMailFrm.AttachLst.Items.Count - 1
                ' BytesOfAttachment starts at 0 and adds FileLen in list order, so the refusal
                ' comes on the first file that pushes the total over the limit.
                BytesOfAttachment += FileLen(CreateMailFrm.AttachLst.Items.Item(FileNum))
                If BytesOfAttachment > 61440 Then
                    MsgBox("The combined total of your attached files is larger than 60k. 60k is the maximum size for an attachments. Please remove the attached files and try again.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "BelvaRo")
                    MessageID = "No Good"
                    Exit Sub
                End If
            Next
        End If
        'Outbox files are named 1.bmf
        JbFileName = JbFileName + 1
        ' The counter is raised first and then used as the name, so each new file takes the next
        ' number. OpenMode.Output would overwrite a file that already has that number.
        FileName = DataDirPath & "\outbox\" & JbFileName & ".bmf"
        FileNumber = FreeFile()
        FileOpen(FileNumber, FileName, OpenMode.Output)
        ' The first line is the transport tag from SendWhat and the second is a fixed marker line.
        ' The headers start on the third line.
        PrintLine(FileNumber, SendWhat)
        PrintLine(FileNumber, "BelvaRo")
        PrintLine(FileNumber, "From: " & MyHierarchicalAdd)
        PrintLine(FileNumber, "Date: " & sDate)
        ' Recipients start at index 1, and index 0 is never written. With more than one recipient,
        ' each is followed by a comma and CRLF, and the last three characters (comma, CR, LF) are
        ' then cut. ToArray(1)="A" and ToArray(2)="B" give "To: A," and then " B" on the next
        ' line, where the leading space folds it into the same header.
        If UBound(ToArray) > 1 Then
            ToTxt = "To:"
            For FileNum = 1 To UBound(ToArray)
                ToTxt = ToTxt & " " & ToArray(FileNum) & "," & vbCrLf
            Next
            ToTxt = Mid(ToTxt, 1, Len(ToTxt) - 3)
        Else
            ToTxt = "To: " & ToArray(1)
        End If
        PrintLine(FileNumber, ToTxt)
        ' A CC header is written only when the first CC entry is not empty. It is then built the
        ' same way as To.
        If CCarray(1) <> "" Then
            If UBound(CCarray) > 1 Then
                ToTxt = "CC:"
                For FileNum = 1 To UBound(CCarray)
                    ToTxt = ToTxt & " " & CCarray(FileNum) & "," & vbCrLf
                Next
                ToTxt = Mid(ToTxt, 1, Len(ToTxt) - 3)
            Else
                ToTxt = "CC: " & CCarray(1)
            End If
            PrintLine(FileNumber, ToTxt)
        End If
        ' An empty subject is written as "No Subject", the same text EmailSort shows for a missing
        ' Subject header.
        If SubJect = "" Then
            PrintLine(FileNumber, "Subject: No Subject")
        Else
            PrintLine(FileNumber, "Subject: " & SubJect)
        End If
        ' The caller's MessageID is wrapped with a fixed suffix and the call sign MyCall.
        PrintLine(FileNumber, "Message-ID: <" & MessageID & ".-163539.83277.BelvaRo-001@" & MyCall & ">")
        PrintLine(FileNumber, "MIME-version: 1.0")
        ' With attachments, the top-level type is multipart/mixed with a fixed boundary, and the
        ' plain-text body becomes the first part. Without attachments, the whole message is plain
        ' 7-bit text.
        If CreateMailFrm.AttachLst.Items.Count <> 0 Then
            ToTxt = "Content-type: multipart/mixed; boundary=" & Chr(34) & "Boundary_(ID_aRq88px3R7tcunWkBloUcg)" & Chr(34)
            PrintLine(FileNumber, ToTxt) 'Add attachment bit
        Else
            PrintLine(FileNumber, "Content-type: text/plain; charset=US-ASCII")
            PrintLine(FileNumber, "Content-transfer-encoding: 7BIT")
        End If
        ' This blank line ends the headers. The body or the first boundary follows it.
        PrintLine(FileNumber)
        If CreateMailFrm.AttachLst.Items.Count <> 0 Then
            PrintLine(FileNumber, "--Boundary_(ID_aRq88px3R7tcunWkBloUcg)")
            PrintLine(FileNumber, "Content-type: text/plain; charset=US-ASCII")
            PrintLine(FileNumber, "Content-transfer-encoding: 7BIT")
            PrintLine(FileNumber, "Content-description: Mail message body")
            PrintLine(FileNumber)        'add attach bit
        End If
        ' The body is the text of CreateMailFrm.CreateMailTxt, written with a single PrintLine.
        PrintLine(FileNumber, CreateMailFrm.CreateMailTxt.Text)
        If CreateMailFrm.AttachLst.Items.Count <> 0 Then
            ' Each attachment gets a blank line, the boundary line and its own headers, which
            ' carry only the file name without its folders.
            For FileNum = 0 To CreateMailFrm.AttachLst.Items.Count - 1        'Add Attachment bit
                PrintLine(FileNumber) 'Add attachment bit
                PrintLine(FileNumber, "--Boundary_(ID_aRq88px3R7tcunWkBloUcg)")
                ' A "/" (as file dialogs give it under Mono) counts as "\".
                attach = Replace(CreateMailFrm.AttachLst.Items.Item(FileNum), "/", "\")
                ' Everything up to and including each backslash is dropped until none is left:
                ' "C:\mail\pic.jpg" becomes "mail\pic.jpg" and then "pic.jpg".
                While InStr(attach, "\") <> 0
                    If InStr(attach, "\") = 1 Then
                        attach = Mid(attach, 2)
                    Else
                        attach = Mid(attach, InStr(attach, "\") + 1)
                    End If
                End While
                PrintLine(FileNumber, "Content-type: Application/Octet-stream;")
                ToTxt = " name=" & Chr(34) & attach & Chr(34) & "; type=Unknown"
                PrintLine(FileNumber, ToTxt)
                PrintLine(FileNumber, "Content-transfer-encoding: BASE64")
                ToTxt = "Content-disposition: attachment; filename=" & Chr(34) & attach & Chr(34)
                PrintLine(FileNumber, ToTxt)
                PrintLine(FileNumber)
                ' The message file is closed here and reopened below in Append mode under a new
                ' FreeFile number, so the encoded data lands after the headers just written. After
                ' the loop, the message is held open by the number from the last Append.
                FileClose(FileNumber)
                AttachNum = FreeFile()
                FileOpen(AttachNum, CreateMailFrm.AttachLst.Items.Item(FileNum), OpenMode.Binary)
                ReDim FileContents(CInt(LOF(AttachNum)))
                FileClose(AttachNum)
                ' The bytes come from ReadAllBytes. The string from Email.EnCodeBase64 is written
                ' as the part body with one PrintLine.
                FileContents = My.Computer.FileSystem.ReadAllBytes(CreateMailFrm.AttachLst.Items.Item(FileNum))
                EnCode = Email.EnCodeBase64(FileContents)
                FileNumber = FreeFile()
                FileOpen(FileNumber, FileName, OpenMode.Append)
                PrintLine(FileNumber, EnCode)
                BoatersMailFrm.AttRichTxt.Text = Nothing
            Next
        End If
        ' The closing boundary ends with "--". "/EX" follows it as the last line of the file, with
        ' or without attachments.
        If CreateMailFrm.AttachLst.Items.Count <> 0 Then PrintLine(FileNumber, "--Boundary_(ID_aRq88px3R7tcunWkBloUcg)--") 'Add attachment bit
        PrintLine(FileNumber, "/EX")
        FileClose(FileNumber)
    End Sub
    ''' <summary>
    ''' Writes a reply, forward or edited message in the same layout as SendMail1, with body and
    ''' attachments from EdFwdRepFrm. A SendWhat starting with TEXT, or not starting with SP, SMTP:
    ''' or GATEWAY, shows the transport group box, resets SendWhat to "SP " and returns with
    ''' MessageID "No Good" and no file written. When JBWhoCalledMe is EDIT, the selected outbox
    ''' file is rewritten in place instead of a new number being taken.
    ''' </summary>
    Public Sub SendMail2(ByRef ToArray() As String, ByRef sDate As String, ByRef MessageID As String, ByRef CCarray() As String, ByRef SubJect As String, ByRef JBWhoCalledMe As String)
        Dim EnCode As String
        Dim FileContents() As Byte
        Dim FileNumber As Short
        Dim BytesOfAttachment As Integer
        Dim FileNum As Short
        Dim AttachNum As Short
        Dim myFile As String = Nothing
        Dim GridRow As DataGridViewRow
        Dim attach As String
        Dim FileName As String
        Dim ToTxt As String
        ToTxt = ""
        If Mid(SendWhat, 1, 4) = "TEXT" Then
            MsgBox("This E-Mail arrived by another station sending a Text file." & vbCrLf & "BelvaRo will now display the transport group box." & vbCrLf & _
                   "Please click on the transport check box that applies." & vbCrLf & vbCrLf & _
                   "Note you can still send this E-Mail as a text file transfer", MsgBoxStyle.Information)
            EdFwdRepFrm.GroupBox1.Visible = True
            SendWhat = "SP "
            MessageID = "No Good"
            Exit Sub
        End If
        ' The tests compare prefixes of SendWhat, so "SP " and "SMTP:..." pass, while "TEXT..."
        ' was already turned away above.
        If Mid(SendWhat, 1, 2) <> "SP" And Mid(SendWhat, 1, 5) <> "SMTP:" And Mid(SendWhat, 1, 7) <> "GATEWAY" Then
            MsgBox("This E-Mail was orginiated by a non BelvaRo station." & vbCrLf & "BelvaRo will now display the transport group box." & vbCrLf & _
                   "Please click on the transport check box that applies." & vbCrLf & vbCrLf & _
                   "Note you may have to change the To address to make sence for the tramsport method." & vbCrLf & _
                   "Note you can still send this E-Mail as a text file transfer", MsgBoxStyle.Information)
            EdFwdRepFrm.GroupBox1.Visible = True
            SendWhat = "SP "
            MessageID = "No Good"
            Exit Sub
        End If
        If Mid(SendWhat, 1, 2) = "SB" Then
            MsgBox("This is impossible. Somehow you are replying to a BBS bulletin message." & vbCrLf & _
                   "Again this should not ever happen." & vbCrLf & vbCrLf & _
                   "Belvaro will close the Reply form when the OK button is clicked.", MsgBoxStyle.Critical)
            MessageID = "This is Impossible"
            Exit Sub
        End If
        'Check Attached file size
        If EdFwdRepFrm.AttachLst.Items.Count <> 0 Then
            ' The same per-file and combined 61440-byte limits as in SendMail1 apply here.
            For FileNum = 0 To EdFwdRepFrm.AttachLst.Items.Count - 1
                If FileLen(EdFwdRepFrm.AttachLst.Items.Item(FileNum)) > 61440 Then
                    MsgBox("Attached file " & EdFwdRepFrm.AttachLst.Items.Item(FileNum) & " is larger than 60k. 60k is the maximum size for an attachment. Please remove the attached file and try again.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "BelvaRo")
                    MessageID = "No Good"
                    Exit Sub
                End If
            Next
        End If
        'Check total attached files size
        If EdFwdRepFrm.AttachLst.Items.Count > 0 Then
            For FileNum = 0 To EdFwdRepFrm.AttachLst.Items.Count - 1
                BytesOfAttachment += FileLen(EdFwdRepFrm.AttachLst.Items.Item(FileNum))
                If BytesOfAttachment > 61440 Then
                    MsgBox("The combined total of your attached files is larger than 60k. 60k is the maximum size for attachments. Please remove the attached files and try again.", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "BelvaRo")
                    MessageID = "No Good"
                    Exit Sub
                End If
            Next
        End If
        If JBWhoCalledMe <> "EDIT" Then
            'Outbox files are named 1.bmf
            JbFileName = JbFileName + 1
            FileName = DataDirPath & "\outbox\" & JbFileName & ".bmf"
        Else
            ' The file name comes from column 3 of the selected grid rows, where EmailSort stored
            ' the name without .bmf. With several rows selected, the last one visited wins.
            ' JbFileName is not changed in this case.
            For Each GridRow In BoatersMailFrm.Data1.SelectedRows
                FileName = DataDirPath & "\outbox\" & GridRow.Cells(3).Value & ".bmf"
            Next
        End If
        FileNumber = FreeFile()
        ' Output mode empties the file first, so an edited message is replaced as a whole.
        FileOpen(FileNumber, FileName, OpenMode.Output)
        PrintLine(FileNumber, SendWhat)
        PrintLine(FileNumber, "BelvaRo")
        PrintLine(FileNumber, "From: " & MyHierarchicalAdd)
        PrintLine(FileNumber, "Date: " & sDate)
        If UBound(ToArray) > 1 Then
            ToTxt = "To:"
            For FileNum = 1 To UBound(ToArray)
                ToTxt = ToTxt & " " & ToArray(FileNum) & "," & vbCrLf
            Next
            ToTxt = Mid(ToTxt, 1, Len(ToTxt) - 3)
        Else
            ToTxt = "To: " & ToArray(1)
        End If
        PrintLine(FileNumber, ToTxt)
        If CCarray(1) <> "" Then
            If UBound(CCarray) > 1 Then
                ToTxt = "CC:"
                For FileNum = 1 To UBound(CCarray)
                    ToTxt = ToTxt & " " & CCarray(FileNum) & "," & vbCrLf
                Next
                ToTxt = Mid(ToTxt, 1, Len(ToTxt) - 3)
            Else
                ToTxt = "CC: " & CCarray(1)
            End If
            PrintLine(FileNumber, ToTxt)
        End If
        If SubJect = "" Then
            PrintLine(FileNumber, "Subject: No Subject")
        Else
            PrintLine(FileNumber, "Subject: " & SubJect)
        End If
        PrintLine(FileNumber, "Message-ID: <" & MessageID & ".-163539.83277.BelvaRo-001@" & MyCall & ">")
        PrintLine(FileNumber, "MIME-version: 1.0")
        If EdFwdRepFrm.AttachLst.Items.Count <> 0 Then
            ToTxt = "Content-type: multipart/mixed; boundary=" & Chr(34) & "Boundary_(ID_aRq88px3R7tcunWkBloUcg)" & Chr(34)
            PrintLine(FileNumber, ToTxt) 'Add attachment bit
        Else
            PrintLine(FileNumber, "Content-type: text/plain; charset=US-ASCII")
            PrintLine(FileNumber, "Content-transfer-encoding: 7BIT")
        End If
        PrintLine(FileNumber)
        If EdFwdRepFrm.AttachLst.Items.Count <> 0 Then
            PrintLine(FileNumber, "--Boundary_(ID_aRq88px3R7tcunWkBloUcg)")
            PrintLine(FileNumber, "Content-type: text/plain; charset=US-ASCII")
            PrintLine(FileNumber, "Content-transfer-encoding: 7BIT")
            PrintLine(FileNumber, "Content-description: Mail message body")
            PrintLine(FileNumber)                             'add attach bit
        End If
        PrintLine(FileNumber, EdFwdRepFrm.CreateMailTxt.Text)
        If EdFwdRepFrm.AttachLst.Items.Count <> 0 Then
            For FileNum = 0 To EdFwdRepFrm.AttachLst.Items.Count - 1        'Add Attachment bit
                PrintLine(FileNumber) 'Add attachment bit
                PrintLine(FileNumber, "--Boundary_(ID_aRq88px3R7tcunWkBloUcg)")
                attach = Replace(EdFwdRepFrm.AttachLst.Items.Item(FileNum), "/", "\")
                ' Same path stripping as in SendMail1, done after each "/" has been turned into
                ' "\".
                While InStr(attach, "\") <> 0
                    If InStr(attach, "\") = 1 Then
                        attach = Mid(attach, 2)
                    Else
                        attach = Mid(attach, InStr(attach, "\") + 1)
                    End If
                End While
                PrintLine(FileNumber, "Content-type: Application/Octet-stream;")
                ToTxt = " name=" & Chr(34) & attach & Chr(34) & "; type=Unknown"
                PrintLine(FileNumber, ToTxt)
                PrintLine(FileNumber, "Content-transfer-encoding: BASE64")
                ToTxt = "Content-disposition: attachment; filename=" & Chr(34) & attach & Chr(34)
                PrintLine(FileNumber, ToTxt)
                PrintLine(FileNumber)
                ' The message file is closed and reopened in Append mode for each attachment, as
                ' in SendMail1.
                FileClose(FileNumber)
                AttachNum = FreeFile()
                FileOpen(AttachNum, EdFwdRepFrm.AttachLst.Items.Item(FileNum), OpenMode.Binary)
                ReDim FileContents(CInt(LOF(AttachNum)))
                FileClose(AttachNum)
                FileContents = My.Computer.FileSystem.ReadAllBytes(EdFwdRepFrm.AttachLst.Items.Item(FileNum))
                EnCode = Email.EnCodeBase64(FileContents)
                FileNumber = FreeFile()
                FileOpen(FileNumber, FileName, OpenMode.Append)
                PrintLine(FileNumber, EnCode)
                BoatersMailFrm.AttRichTxt.Text = ""
            Next
        End If
        If EdFwdRepFrm.AttachLst.Items.Count <> 0 Then PrintLine(FileNumber, "--Boundary_(ID_aRq88px3R7tcunWkBloUcg)--") 'Add attachment bit
        ' /EX is the last line of every file this routine writes.
        PrintLine(FileNumber, "/EX")
        FileClose(FileNumber)
    End Sub
    ''' <summary>
    ''' Joins date parts that were already extracted into year/month/day_hour:minute:second. Year,
    ''' month and day are used exactly as given, while MyTime is parsed with CDate and its hour,
    ''' minute and second are padded again. ("2003","03","05","3:4:5") gives 2003/03/05_03:04:05. A
    ''' time that CDate cannot read raises an exception. The ByRef arguments are not changed.
    ''' </summary>
    Public Function ForEmailDate(ByRef MyYear As String, ByRef MyMonth As String, ByRef MyDay As String, ByRef MyTime As String) As String

        Dim MyHour, MyMinute, MySecond, EmailDate As String
        ' The culture is switched before CDate so that times parse the same way whatever the
        ' machine's settings.
        If (Thread.CurrentThread.CurrentCulture.ToString <> "en-US") Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US", False)
        End If
        MyHour = LTrim(Str(Hour(CDate(MyTime))))
        MyMinute = LTrim(Str(Minute(CDate(MyTime))))
        MySecond = LTrim(Str(Second(CDate(MyTime))))
        If Len(MyHour) = 1 Then MyHour = "0" & MyHour
        If Len(MyMinute) = 1 Then MyMinute = "0" & MyMinute
        If Len(MySecond) = 1 Then MySecond = "0" & MySecond
        EmailDate = MyYear & "/" & MyMonth & "/" & MyDay & "_" & MyHour & ":" & MyMinute & ":" & MySecond
        Return EmailDate
    End Function
    ''' <summary>
    ''' Returns the current UTC time as weekday, day, month name, year and time, for example "Wed,
    ''' 05 Mar 2003 15:22:11", the comma form that EmailSort parses. Besides sending, EmailSort
    ''' calls it to stamp messages that have no Date header. It also overwrites the shared UtcTime.
    ''' </summary>
    Public Function GetSendDate() As String
        'Used solely for sending first buffer with From/Date info
        Dim MyYear, MyMonth, MyDay, MyWeek, MyHour, MyMinute, MySecond, SendDate As String
        ' As in EmailSort, index 0 is unused so month numbers map straight to names.
        Dim MonArr(12) As String
        Dim Mondate As Date
        If (Thread.CurrentThread.CurrentCulture.ToString <> "en-US") Then
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US", False)
        End If
        'Monthly Array
        MonArr(1) = "Jan"
        MonArr(2) = "Feb"
        MonArr(3) = "Mar"
        MonArr(4) = "Apr"
        MonArr(5) = "May"
        MonArr(6) = "Jun"
        MonArr(7) = "Jul"
        MonArr(8) = "Aug"
        MonArr(9) = "Sep"
        MonArr(10) = "Oct"
        MonArr(11) = "Nov"
        MonArr(12) = "Dec"
        ' Every part, weekday included, comes from the UTC clock, so near midnight the day can
        ' differ from the local date.
        UtcTime = System.DateTime.UtcNow
        MyMonth = LTrim(Str(Month(UtcTime)))
        MyDay = LTrim(Str(DateAndTime.Day(UtcTime)))
        MyYear = LTrim(Str(Year(UtcTime)))
        MyHour = LTrim(Str(Hour(UtcTime)))
        MyMinute = LTrim(Str(Minute(UtcTime)))
        MySecond = LTrim(Str(Second(UtcTime)))
        If Len(MyMonth) = 1 Then MyMonth = "0" & MyMonth
        If Len(MyDay) = 1 Then MyDay = "0" & MyDay
        If Len(MyYear) = 1 Then MyYear = "0" & MyYear
        If Len(MyHour) = 1 Then MyHour = "0" & MyHour
        If Len(MyMinute) = 1 Then MyMinute = "0" & MyMinute
        If Len(MySecond) = 1 Then MySecond = "0" & MySecond
        'Date built in form month/day/year
        Mondate = CDate("#" & MyMonth & "/" & MyDay & "/" & MyYear & "#")
        'Date displayed in form of weekday, day month year time
        MyWeek = Mondate.ToString("ddd")
        ' The weekday is formatted from a date built in month/day/year order, the order en-US
        ' reads, which is why the culture is switched at the start. Val("03") gives 3, so
        ' MonArr(3) supplies "Mar", and 5 March 2003 formats with "ddd" as "Wed".
        SendDate = MyWeek & ", " & MyDay & " " & MonArr(Val(MyMonth)) & " " & MyYear & " " & MyHour & ":" & MyMinute & ":" & MySecond
        GetSendDate = SendDate
    End Function
    ''' <summary>
    ''' Counts the words in NtsFrm.MsgTxt and shows the count in NtsFrm.CheckTxt.
    ''' </summary>
    Public Sub CheckCompute()
        ' A two-element Char array: element 0 is set to a space and element 1 keeps its default
        ' Chr(0), so both characters split the text.
        Dim WordArray(1) As Char
        Dim Words As System.Array
        Dim WordCount As Integer
        Dim Text As String
        WordArray(0) = " "c
        Text = NtsFrm.MsgTxt.Text
        Text = Text.Replace(vbCrLf, " ") 'remove line feed
        ' Line breaks become spaces, the text is trimmed and one space is appended, so the last
        ' word is followed by an empty piece that the minus one below cancels. "hello world"
        ' becomes "hello world ", which splits into three pieces for a count of 2. Each extra
        ' space between words adds one empty piece, so "hello  world" counts 3 and an empty
        ' message counts 1.
        Text = Trim(Text) & Space(1)
        Words = Text.Split(WordArray)
        WordCount = Words.Length - 1
        ' Trim removes the leading space that Str puts before positive numbers.
        NtsFrm.CheckTxt.Text = Trim(Str(WordCount))
    End Sub
    ''' <summary>
    ''' Lets the user pick a .log file, starting in the Log folder under the application folder, and
    ''' writes the PacketTextTxt contents to it. Cancelling the dialog writes nothing.
    ''' </summary>
    Public Sub SaveLog()
        BoatersMailFrm.SaveFileDialog1.DefaultExt = ".Log"
        BoatersMailFrm.SaveFileDialog1.AddExtension = True
        BoatersMailFrm.SaveFileDialog1.Filter = "Log Files|*.log"
        BoatersMailFrm.SaveFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\Log"
        If BoatersMailFrm.SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim CommFilNum As Short = FreeFile()
            FileOpen(CommFilNum, BoatersMailFrm.SaveFileDialog1.FileName, OpenMode.Output)
            PrintLine(CommFilNum, BoatersMailFrm.PacketTextTxt.Text)
            ' FileClose with no argument closes every file opened through FileOpen, not just
            ' CommFilNum.
            FileClose()
        End If
    End Sub
    ''' <summary>
    ''' Keeps the last sent command so that UPARROW can restore it into SendTxt; DOWNARROW clears
    ''' SendTxt.
    ''' </summary>
    Public Sub SentTextRecall(ByVal SentText As String, ByVal WhoCalledMe As String)
        ' Static keeps SentCommand between calls for the life of the program.
        Static SentCommand As String
        ' Comparing a string with Nothing treats Nothing as "", so an empty SentText also leaves
        ' the stored command unchanged. Passing Nothing recalls or clears without storing
        ' anything.
        If SentText <> Nothing Then SentCommand = SentText
        If WhoCalledMe = "UPARROW" Then BoatersMailFrm.SendTxt.Text = SentCommand
        'Clear Send Text box
        If WhoCalledMe = "DOWNARROW" Then BoatersMailFrm.SendTxt.Text = Nothing
    End Sub
    ''' <summary>
    ''' Toggles the AGW link, using AgwMenu.Checked as the record of whether it is open. Opening
    ''' runs three steps in order: Open, RegisterCallSign with MyCall, and StartMonitoring. A
    ''' failure in any step is reported and the routine returns; only when all three succeed is the
    ''' menu checked and the beacon timer started. It refuses to open while SCScom1 is open, the
    ''' reverse of the check in SCSport.
    ''' </summary>
    Public Sub AGW() 'Agw port
        Dim ex As Exception
        If BoatersMailFrm.AgwMenu.Checked = False Then      'Open Port
            If BoatersMailFrm.SCScom1.IsOpen = True Then
                MsgBox("The TNC port is open. You cannot have the TNC port and the AGW port open at the same time. Please close the TNC port first.", MsgBoxStyle.Information, "Agw Port open Error")
                Exit Sub
            End If
            ' MonitorTxt is shown for this link, while SCSport hides it for the serial link.
            BoatersMailFrm.MonitorTxt.Visible = True
            BoatersMailFrm.AgwpePort1.Host = MyAgwIpAdd
            BoatersMailFrm.AgwpePort1.Port = MyAgwIpPort
            Try
                BoatersMailFrm.AgwpePort1.Open()
            Catch ex
                MsgBox(ex.Message & vbCrLf & "Failed to connect with AGW", MsgBoxStyle.Information)
                Exit Sub
            End Try
            Try
                BoatersMailFrm.AgwpePort1.RegisterCallSign(MyCall)
            Catch ex
                MsgBox(ex.Message & vbCrLf & "Failed to register call sign", MsgBoxStyle.Information)
                Exit Sub
            End Try
            Try
                BoatersMailFrm.AgwpePort1.StartMonitoring()
            Catch ex
                MsgBox(ex.Message & vbCrLf & "Start Monitoring failure", MsgBoxStyle.Information)
                Exit Sub
            End Try
            BoatersMailFrm.AgwMenu.Checked = True
            BoatersMailFrm.AgwBeaconTimer.Enabled = True
        Else                                            'Close Port
            ' When closing, a failed unregister is only reported. The port is still closed and the
            ' state is reset.
            Try
                BoatersMailFrm.AgwpePort1.UnRegisterCallSign(MyCall)
            Catch ex
                MsgBox(ex.Message & vbCrLf & "Failed to unregisture Call Sign", MsgBoxStyle.Information)
            End Try
            BoatersMailFrm.AgwpePort1.Close()
            BoatersMailFrm.AgwMenu.Checked = False
            ' The connection path is cleared, so it holds no path from the closed link.
            AgwConPath = Nothing
            BoatersMailFrm.AgwBeaconTimer.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Writes BelvaRo.ini in the [020] layout that BoatersMailFrm_Load reads back line by line.
    ''' </summary>
    Public Sub WriteIni()
        Dim X As Short = FreeFile()
        Dim Y As Short
        Dim Line As String
        '#0 Modem Port and Setup Info.
        '#1 JbFileName
        '#2 MyCall
        '#3 My Alias
        '#4 My ComNum
        '#5 My Xflow
        '#6 My Echo
        '#7 My Bits
        '#8 My Parity
        '#9 My StopBits
        '#10 My BBS
        '#11 My Hierarchical Address
        '#12 My WinLink
        '#13 My GateWay
        '#14 BbsTypeConnect
        '#15 BBS Connect command
        '#16 WinTypeConnect
        '#17 Win Connect command
        '#18 GateTypeConnect
        '#19 Gate Connect Command

        ' Output mode rewrites the file from the start.
        FileOpen(X, My.Application.Info.DirectoryPath & "\BelvaRo.ini", OpenMode.Output)
        ' The values after this line have no keys, so adding or moving a line here changes the
        ' meaning of every later line for the reader.
        PrintLine(X, "[020]")
        ' Saves the last number used; on exit, after all four folders have been renumbered.
        PrintLine(X, JbFileName)
        PrintLine(X, MyCall)
        PrintLine(X, MyAlias)
        PrintLine(X, MyComNum)
        PrintLine(X, MyXflow)
        PrintLine(X, MyEcho)
        PrintLine(X, MyBits)
        PrintLine(X, MyParity)
        PrintLine(X, MyStopBits)
        PrintLine(X, MyBBS)
        PrintLine(X, MyHierarchicalAdd)
        ' An empty MyWinLink or MyGateWay is written as the word BLANK, so that line is never
        ' empty.
        If MyWinLink = "" Then
            PrintLine(X, "BLANK")
        Else
            PrintLine(X, MyWinLink)
        End If
        If MyGateWay = "" Then
            PrintLine(X, "BLANK")
        Else
            PrintLine(X, MyGateWay)
        End If

        'write the BBS default Setup values to Belvaro.ini
        PrintLine(X, BbsTypeConnect)
        ' After the connect type, DIGIPEATER and FLEX add one line of nodes, NODES adds three
        ' (nodes, disconnect commands, prompts), and any other type adds none. The length of this
        ' section therefore depends on the type. Each array is joined with a slash after every
        ' element, so {"N1","N2"} gives "N1/N2/".
        Select Case BbsTypeConnect
            Case "DIGIPEATER", "FLEX"
                ' Line starts as Nothing, which concatenation treats as an empty string.
                Line = Nothing
                For Y = 0 To UBound(BbsNode)
                    Line = Line & BbsNode(Y) & "/"
                Next Y
                PrintLine(X, Line)
            Case "NODES"
                Line = Nothing
                For Y = 0 To UBound(BbsNode)
                    Line = Line & BbsNode(Y) & "/"
                Next Y
                PrintLine(X, Line)
                Line = Nothing
                For Y = 0 To UBound(BbsNodeDisCmd)
                    Line = Line & BbsNodeDisCmd(Y) & "/"
                Next Y
                PrintLine(X, Line)
                Line = Nothing
                For Y = 0 To UBound(BbsNodePrompt)
                    Line = Line & BbsNodePrompt(Y) & "/"
                Next Y
                PrintLine(X, Line)
        End Select

        'write the WIN (WinLink) default Setup values to Belvaro.ini
        If Not MyWinLink = Nothing Then
            ' This section is written only when MyWinLink is not empty. Comparing with Nothing
            ' also treats "" as empty, so when BLANK was written above, no Win section follows it.
            PrintLine(X, WinTypeConnect)
            Select Case WinTypeConnect
                Case "DIGIPEATER", "FLEX"
                    Line = Nothing
                    For Y = 0 To UBound(WinNode)
                        Line = Line & WinNode(Y) & "/"
                    Next Y
                    PrintLine(X, Line)
                Case "NODES"
                    Line = Nothing
                    For Y = 0 To UBound(WinNode)
                        Line = Line & WinNode(Y) & "/"
                    Next Y
                    PrintLine(X, Line)
                    Line = Nothing
                    For Y = 0 To UBound(WinNodeDisCmd)
                        Line = Line & WinNodeDisCmd(Y) & "/"
                    Next Y
                    PrintLine(X, Line)
                    Line = Nothing
                    For Y = 0 To UBound(WinNodePrompt)
                        Line = Line & WinNodePrompt(Y) & "/"
                    Next Y
                    PrintLine(X, Line)
            End Select
        End If

        'write the GATE (GateWay) default Setup values to Belvaro.ini
        If Not MyGateWay = Nothing Then
            ' The gateway section follows the same rule, keyed on MyGateWay.
            PrintLine(X, GateTypeConnect)
            Select Case GateTypeConnect
                Case "DIGIPEATER", "FLEX"
                    Line = Nothing
                    For Y = 0 To UBound(GateNode)
                        Line = Line & GateNode(Y) & "/"
                    Next Y
                    PrintLine(X, Line)
                Case "NODES"
                    Line = Nothing
                    For Y = 0 To UBound(GateNode)
                        Line = Line & GateNode(Y) & "/"
                    Next Y
                    PrintLine(X, Line)
                    Line = Nothing
                    For Y = 0 To UBound(GateNodeDisCmd)
                        Line = Line & GateNodeDisCmd(Y) & "/"
                    Next Y
                    PrintLine(X, Line)
                    Line = Nothing
                    For Y = 0 To UBound(GateNodePrompt)
                        Line = Line & GateNodePrompt(Y) & "/"
                    Next Y
                    PrintLine(X, Line)
            End Select
        End If
        FileClose(X)
    End Sub
    ''' <summary>
    ''' True when the file lies in a folder named INBOX, OUTBOX, SENT or TRASH, in any case, as the
    ''' mail folders are: mail is not attached from them, and nothing is saved into them.
    ''' </summary>
    Public Function InMailFolder(ByVal FileName As String) As Boolean
        ' Splits on both kinds of separator and drops empty pieces, so doubled separators create
        ' no empty folder names. "C:\data\Inbox\3.bmf" gives C:, data, Inbox and 3.bmf.
        Dim Folders() As String = FileName.Split(New Char() {"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
        ' The folder is the second-to-last piece, here "Inbox". Wrapping it in pipes means only a
        ' whole name matches, so "BOX" becomes "|BOX|", which is not found. A bare file name has
        ' only one piece and returns False.
        Return Folders.Length > 1 AndAlso InStr("|INBOX|OUTBOX|SENT|TRASH|", "|" & UCase(Folders(Folders.Length - 2)) & "|") > 0
    End Function
End Module
