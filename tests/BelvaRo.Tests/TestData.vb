Imports BelvaRo
Imports BelvaRo.My

''' <summary>
''' The program keeps its data beside itself (DataDirPath); each test starts from empty folders.
''' </summary>
Public Module TestData
    Public ReadOnly Folders() As String = {"inbox", "outbox", "sent", "trash", "temp", "formsgin", "formsgout", "log", "bbs"}

    Public Function DataFile(ByVal ParamArray Parts() As String) As String
        Return Path.Combine(Boaters.DataDirPath, Path.Combine(Parts))
    End Function

    ''' <summary>
    ''' As a new run of the program: no window open and no settings in memory.
    ''' </summary>
    Public Sub Restart()
        FileSystem.FileClose()
        For Each OpenForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            OpenForm.Dispose()
        Next
        Boaters.MyCall = Nothing : Boaters.MyAlias = Nothing : Boaters.MyHierarchicalAdd = Nothing
        Boaters.MyXflow = Nothing : Boaters.MyEcho = Nothing : Boaters.MyComNum = Nothing
        Boaters.MyBits = 0 : Boaters.MyParity = Nothing : Boaters.MyStopBits = Nothing
        Boaters.MyBBS = Nothing : Boaters.MyWinLink = Nothing : Boaters.MyGateWay = Nothing
        Boaters.BbsTypeConnect = Nothing : Boaters.WinTypeConnect = Nothing : Boaters.GateTypeConnect = Nothing
        Boaters.BbsNode = Nothing : Boaters.BbsNodeDisCmd = Nothing : Boaters.BbsNodePrompt = Nothing
        Boaters.WinNode = Nothing : Boaters.GateNode = Nothing
        Boaters.JbFileName = 0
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
    ''' Clicks a control as the user does: its Click handlers run.
    ''' </summary>
    Public Sub Click(ByVal Target As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Answers the next message box shown on this thread with its default button, and returns
    ''' what it said (caption, then text) through the list.
    ''' </summary>
    Public Function AnswerMsgBox() As List(Of String)
        Dim Seen As New List(Of String)
        Dim Clock As New Timer With {.Interval = 100}
        AddHandler Clock.Tick, Sub()
                                   For Each OpenForm As Form In Application.OpenForms
                                       If OpenForm.GetType().Name = "MessageBoxForm" Then
                                           Clock.Stop()
                                           Seen.Add(OpenForm.Text)
                                           Seen.Add(CStr(OpenForm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(OpenForm)))
                                           OpenForm.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        Clock.Start()
        Return Seen
    End Function
End Module
