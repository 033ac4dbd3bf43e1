Imports BelvaRo
Imports BelvaRo.My

''' <summary>
''' The program keeps its data beside itself (DataDirPath); each test starts from empty folders.
''' </summary>
Public Module TestData
    Private IdleHooked As Boolean
    Private ReadOnly Waiting As New List(Of Timer)
    Public ReadOnly Folders() As String = {"inbox", "outbox", "sent", "trash", "temp", "formsgin", "formsgout", "log", "bbs"}

    Public Function DataFile(ByVal ParamArray Parts() As String) As String
        Return Path.Combine(Boaters.DataDirPath, Path.Combine(Parts))
    End Function

    ''' <summary>
    ''' As a new run of the program: no window open, no settings in memory, and the program's
    ''' start-up hook that enables windows again after a disposed dialog.
    ''' </summary>
    Public Sub Restart()
        For Each Clock In Waiting
            Clock.Dispose()
        Next
        Waiting.Clear()
        FileSystem.FileClose()
        For Each OpenForm As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
            OpenForm.Dispose()
        Next
        For Each Instance In GetType(MyProject.MyForms).GetFields().Where(Function(F) GetType(Form).IsAssignableFrom(F.FieldType))
            Dim Shown As Form = Instance.GetValue(MyProject.Forms)
            If Shown IsNot Nothing Then Shown.Dispose()
            Instance.SetValue(MyProject.Forms, Nothing)
        Next
        If Not IdleHooked Then AddHandler System.Windows.Forms.Application.Idle, AddressOf MyProject.Application.EnableAfterDispose
        IdleHooked = True
        Boaters.MyCall = Nothing : Boaters.MyAlias = Nothing : Boaters.MyHierarchicalAdd = Nothing
        Boaters.MyXflow = Nothing : Boaters.MyEcho = Nothing : Boaters.MyComNum = Nothing
        Boaters.MyBits = 0 : Boaters.MyParity = Nothing : Boaters.MyStopBits = Nothing
        Boaters.MyBBS = Nothing : Boaters.MyWinLink = Nothing : Boaters.MyGateWay = Nothing
        Boaters.BbsTypeConnect = Nothing : Boaters.WinTypeConnect = Nothing : Boaters.GateTypeConnect = Nothing
        Boaters.BbsNode = Nothing : Boaters.BbsNodeDisCmd = Nothing : Boaters.BbsNodePrompt = Nothing
        Boaters.WinNode = Nothing : Boaters.GateNode = Nothing
        Boaters.JbFileName = 0
        Boaters.Mode = Nothing : Boaters.AgwResponce = Nothing : Boaters.AgwConPath = Nothing
        Boaters.AgwConnectedFlag = False : Boaters.AgwConnectInProgress = False
    End Sub

    ''' <summary>
    ''' Restarts with empty folders and no files beside the program.
    ''' </summary>
    Public Sub ResetData()
        Restart()
        For Each Folder In Folders
            If Directory.Exists(DataFile(Folder)) Then Directory.Delete(DataFile(Folder), True)
            Directory.CreateDirectory(DataFile(Folder))
        Next
        For Each Name In {"BelvaRo.ini", "signature.txt", "addressbook.bmf", "Macro.txt"}
            File.Delete(DataFile(Name))
        Next
    End Sub

    ''' <summary>
    ''' A BelvaRo.ini in the [020] layout, with the given BBS route lines after the station lines.
    ''' </summary>
    Public Sub WriteSettings(ByVal ParamArray RouteLines() As String)
        File.WriteAllLines(DataFile("BelvaRo.ini"), {"[020]", "7", "N0CALL", "NCALL", "/dev/null", "XFLOW OFF", "ECHO OFF", "8", "None", "One", "N0BBS", "N0CALL.#NCA.CA.USA.NOAM", "BLANK", "BLANK"}.Concat(RouteLines))
    End Sub

    ''' <summary>
    ''' Shows the main window as the program starts it: its Load reads the settings and lists the
    ''' inbox.
    ''' </summary>
    Public Function StartMain() As BoatersMailFrm
        Dim Main As BoatersMailFrm = MyProject.Forms.BoatersMailFrm
        Main.Show()
        Return Main
    End Function

    ''' <summary>
    ''' Clicks a control as the user does (or raises another of its events): its handlers run.
    ''' </summary>
    Public Sub Click(ByVal Target As Object, Optional ByVal Handler As String = "OnClick", Optional ByVal Args As EventArgs = Nothing)
        Target.GetType().GetMethod(Handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, {If(Args, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' Writes a mail file in the layout that SendMail1 writes and the radio sessions store.
    ''' </summary>
    Public Sub PutMail(ByVal Folder As String, ByVal Number As Integer, ByVal From As String, ByVal Subject As String, ByVal Body As String, Optional ByVal DateLine As String = "Date: Wed, 05 Mar 2003 15:22:11")
        WriteLines(DataFile(Folder, Number & ".bmf"), "SP ", "BelvaRo", "From: " & From, DateLine, "To: n0call@w0bbs", "Subject: " & Subject, "Message-ID: <1.-163539.83277.BelvaRo-001@N0CALL>", "MIME-version: 1.0", "Content-type: text/plain; charset=US-ASCII", "", Body, "/EX")
    End Sub

    ''' <summary>
    ''' Writes lines ended with CR LF, as the program's PrintLine writes them.
    ''' </summary>
    Public Sub WriteLines(ByVal FileName As String, ByVal ParamArray Lines() As String)
        File.WriteAllText(FileName, String.Join(vbCrLf, Lines) & vbCrLf)
    End Sub

    ''' <summary>
    ''' Runs Act on the next window of that type shown on this thread, from inside the dialog
    ''' loop that shows it: this is how a test answers ShowDialog and MsgBox.
    ''' </summary>
    Public Sub WhenOpen(ByVal TypeName As String, ByVal Act As Action(Of Form))
        Dim Clock As New Timer With {.Interval = 100}
        AddHandler Clock.Tick, Sub()
                                   Dim Shown = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(F) F.GetType().Name = TypeName AndAlso F.Visible)
                                   If Shown Is Nothing Then Exit Sub
                                   Clock.Stop()
                                   Waiting.Remove(Clock)
                                   Try
                                       Act(Shown)
                                   Catch ex As Exception
                                       Console.WriteLine(ex)
                                       Shown.Dispose()
                                   End Try
                               End Sub
        Waiting.Add(Clock)
        Clock.Start()
    End Sub

    ''' <summary>
    ''' Presses the button of that text on the window, as a user does.
    ''' </summary>
    Public Sub Press(ByVal Window As Form, ByVal ButtonText As String)
        Dim Found = Window.Controls.Cast(Of Control).Concat(Window.Controls.Cast(Of Control).SelectMany(Function(C) C.Controls.Cast(Of Control))).OfType(Of Button).First(Function(B) B.Text.Replace("&", "") = ButtonText)
        Found.PerformClick()
    End Sub

    ''' <summary>
    ''' Lets the program run, its dialogs and the work it hands to the window thread (Invoke)
    ''' included, until the condition holds; false when it does not within the seconds given.
    ''' </summary>
    Public Function WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 15) As Boolean
        Dim Deadline As Date = Date.Now.AddSeconds(Seconds)
        Do Until Condition()
            If Date.Now > Deadline Then Return False
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Answers the next file dialog with that file name.
    ''' </summary>
    Public Sub AnswerFileDialog(ByVal FileName As String)
        WhenOpen("DialogForm", Sub(Box)
                                   Box.Controls.OfType(Of ComboBox).First(Function(C) C.DropDownStyle = ComboBoxStyle.DropDown).Text = FileName
                                   Press(Box, If(Box.Controls.OfType(Of Button).Any(Function(B) B.Text = "Save"), "Save", "Open"))
                               End Sub)
    End Sub

    ''' <summary>
    ''' Answers the next InputBox (Mono shows it as a plain Form) with that text.
    ''' </summary>
    Public Sub AnswerInputBox(ByVal Answer As String)
        WhenOpen("Form", Sub(Box)
                             Box.Controls.OfType(Of TextBox).First().Text = Answer
                             Press(Box, "OK")
                         End Sub)
    End Sub

    ''' <summary>
    ''' Answers the next message box with the button of that text (its first button when none is
    ''' given) and returns what it said: its caption, then its text.
    ''' </summary>
    Public Function AnswerMsgBox(Optional ByVal Answer As String = Nothing) As List(Of String)
        Dim Seen As New List(Of String)
        WhenOpen("MessageBoxForm", Sub(Box)
                                       Seen.Add(Box.Text)
                                       Seen.Add(CStr(Box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Box)))
                                       If Answer Is Nothing Then Box.Close() Else Press(Box, Answer)
                                   End Sub)
        Return Seen
    End Function
End Module
