' The stations the AGWPE stand-in plays (see Engine.vb). Every line a station sends ends with CR.
' The mail stations keep their mail in a folder with one folder per call: <folder>\<CALL>\ holds
' the mail waiting for that call, one file per mail, and each mail sent to the station is stored
' there for the call before the "@" of its address, in the lines it was sent.
Imports System.Text.RegularExpressions

Public MustInherit Class Station
    Public ReadOnly CallSign As String

    Protected Sub New(ByVal OwnCall As String)
        CallSign = OwnCall
    End Sub

    Public Overridable Sub Greet(ByVal OnLink As Link)
    End Sub

    Public MustOverride Sub OnLine(ByVal OnLink As Link, ByVal Line As String)

    ''' <summary>
    ''' A station this one connected on to has left the link.
    ''' </summary>
    Public Overridable Sub Returned(ByVal OnLink As Link)
    End Sub

    Protected Shared Function IsBye(ByVal Line As String) As Boolean
        Return Line.Trim().ToUpper() = "B" OrElse Line.Trim().ToUpper() = "BYE"
    End Function
End Class

''' <summary>
''' Sends each line back. Asked for a text file (the program's Receive Text File), it sends one,
''' ended by /EX.
''' </summary>
Public Class EchoStation
    Inherits Station

    Public Sub New(ByVal OwnCall As String)
        MyBase.New(OwnCall)
    End Sub

    Public Overrides Sub Greet(ByVal OnLink As Link)
        OnLink.Send(CallSign & "} Echo station: each line comes back; B ends the link." & vbCr)
    End Sub

    Public Overrides Sub OnLine(ByVal OnLink As Link, ByVal Line As String)
        If IsBye(Line) Then
            OnLink.Send("73 de " & CallSign & vbCr)
            OnLink.Leave()
        ElseIf Line.Contains("Send Text File Now") Then
            ' As the operator at the far end would, it starts a moment after the request.
            Dim Sender As New Threading.Thread(Sub()
                                                   Threading.Thread.Sleep(1000)
                                                   SyncLock Gate
                                                       OnLink.Send("TEXT" & vbCr & "A text file from " & CallSign & " for " & OnLink.Caller & "." & vbCr & "/EX" & vbCr)
                                                   End SyncLock
                                               End Sub)
            Sender.IsBackground = True
            Sender.Start()
        Else
            OnLink.Send(CallSign & "} " & Line & vbCr)
        End If
    End Sub
End Class

''' <summary>
''' A node: "C CALL" connects on to another station of the engine, and BYE leaves the node. Its
''' prompt is its call followed by ">".
''' </summary>
Public Class NodeStation
    Inherits Station

    Public Sub New(ByVal OwnCall As String)
        MyBase.New(OwnCall)
    End Sub

    Private ReadOnly Property Prompt As String
        Get
            Return CallSign & ">" & vbCr
        End Get
    End Property

    Public Overrides Sub Greet(ByVal OnLink As Link)
        OnLink.Send(CallSign & "} Welcome to node " & CallSign & vbCr & Prompt)
    End Sub

    Public Overrides Sub OnLine(ByVal OnLink As Link, ByVal Line As String)
        Dim Words() As String = Line.Trim().ToUpper().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        If Words.Length = 2 AndAlso Words(0) = "C" Then
            If Stations.ContainsKey(Words(1)) Then
                OnLink.Send(CallSign & "} Connected to " & Words(1) & vbCr)
                OnLink.Enter(Words(1))
            Else
                OnLink.Send(CallSign & "} Failure with " & Words(1) & vbCr & Prompt)
            End If
        ElseIf IsBye(Line) Then
            OnLink.Send(CallSign & "} Goodbye" & vbCr)
            OnLink.Leave()
        Else
            OnLink.Send(CallSign & "} Commands: C call, BYE" & vbCr & Prompt)
        End If
    End Sub

    Public Overrides Sub Returned(ByVal OnLink As Link)
        OnLink.Send(CallSign & "} Returned to node " & CallSign & vbCr & Prompt)
    End Sub
End Class

''' <summary>
''' A folder of mail, one folder per call.
''' </summary>
Public Class MailFolder
    Private ReadOnly Root As String

    Public Sub New(ByVal Folder As String)
        Root = Folder
    End Sub

    ''' <summary>
    ''' The mail waiting for the call, oldest first.
    ''' </summary>
    Public Function Waiting(ByVal CallSign As String) As List(Of String)
        Dim Held As String = Path.Combine(Root, CallSign.ToUpper())
        If Not Directory.Exists(Held) Then Return New List(Of String)
        Return Directory.GetFiles(Held).OrderBy(Function(F) F, StringComparer.Ordinal).ToList()
    End Function

    ''' <summary>
    ''' Stores a mail for the call before the "@" of the address, under the next free 12-digit id.
    ''' </summary>
    Public Sub Store(ByVal Address As String, ByVal Lines As IEnumerable(Of String))
        Dim CallSign As String = Address.Trim().TrimEnd(","c).Split("@"c)(0).Trim().ToUpper()
        Dim Held As String = Path.Combine(Root, CallSign)
        Directory.CreateDirectory(Held)
        Dim Last As Long = Directory.GetFiles(Root, "*", SearchOption.AllDirectories).Select(Function(F) Val(Path.GetFileNameWithoutExtension(F))).DefaultIfEmpty(0).Max()
        File.WriteAllLines(Path.Combine(Held, (Last + 1).ToString("D12") & ".txt"), Lines)
    End Sub

    ''' <summary>
    ''' The value of the first header line with that name ("From", "To", ...), before the first
    ''' blank line, with its folded lines joined.
    ''' </summary>
    Public Shared Function Header(ByVal Lines As IList(Of String), ByVal Name As String) As String
        For I As Integer = 0 To Lines.Count - 1
            If Lines(I) = "" Then Exit For
            If Lines(I).StartsWith(Name & ":", StringComparison.OrdinalIgnoreCase) Then
                Dim Value As String = Lines(I).Substring(Name.Length + 1).Trim()
                While I + 1 < Lines.Count AndAlso Lines(I + 1).StartsWith(" ")
                    I += 1
                    Value &= " " & Lines(I).Trim()
                End While
                Return Value
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' The lines after the first blank line, up to /EX.
    ''' </summary>
    Public Shared Function Body(ByVal Lines As IList(Of String)) As IEnumerable(Of String)
        Return Lines.SkipWhile(Function(L) L <> "").Skip(1).TakeWhile(Function(L) L <> "/EX")
    End Function
End Class

''' <summary>
''' What the mail stations share: a folder of mail, and a mail being sent to them, which runs from
''' the send command through the subject to the body ended by /EX.
''' </summary>
Public MustInherit Class MailStation
    Inherits Station
    Protected ReadOnly Mail As MailFolder
    Protected ReadOnly Read As New List(Of String)
    Private Address As String
    Private Subject As String
    Private Lines As List(Of String)

    Protected Sub New(ByVal OwnCall As String, ByVal Folder As String)
        MyBase.New(OwnCall)
        Mail = New MailFolder(Folder)
    End Sub

    Protected MustOverride ReadOnly Property Prompt As String
    Protected MustOverride ReadOnly Property SubjectPrompt As String
    Protected MustOverride ReadOnly Property BodyPrompt As String
    Protected MustOverride ReadOnly Property Stored As String
    Protected MustOverride Sub Command(ByVal OnLink As Link, ByVal Line As String)

    Protected Sub StartMail(ByVal OnLink As Link, ByVal ToAddress As String)
        Address = ToAddress
        Subject = Nothing
        OnLink.Send(SubjectPrompt & vbCr)
    End Sub

    Public Overrides Sub OnLine(ByVal OnLink As Link, ByVal Line As String)
        If Address Is Nothing Then
            Command(OnLink, Line)
        ElseIf Subject Is Nothing Then
            Subject = Line
            Lines = New List(Of String)
            OnLink.Send(BodyPrompt & vbCr)
        Else
            Lines.Add(Line)
            If Line.Trim() = "/EX" Then
                Mail.Store(Address, Lines)
                Address = Nothing
                OnLink.Send(Stored & vbCr & Prompt & vbCr)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the mail the caller has read.
    ''' </summary>
    Protected Sub Kill(ByVal OnLink As Link)
        For Each Done In Read
            File.Delete(Done)
        Next
        OnLink.Send(Read.Count & " messages deleted" & vbCr & Prompt & vbCr)
        Read.Clear()
    End Sub
End Class

''' <summary>
''' A packet BBS. What a user enters in BelvaRo's BBS Setup for it: BBS ID [SBBS, prompt BBS>,
''' List Mine LM, Send Message SP, Remove My Messages KM, Read Message RM, Send Bulletin SB,
''' Disconnect B, End of Message [End of Message], Message Number Msg#, Send Subject Subject:,
''' Enter Body Enter message, labels From:, To:, Date:, Subject:.
''' </summary>
Public Class BbsStation
    Inherits MailStation

    Public Sub New(ByVal OwnCall As String, ByVal Folder As String)
        MyBase.New(OwnCall, Folder)
    End Sub

    Protected Overrides ReadOnly Property Prompt As String = "BBS>"
    Protected Overrides ReadOnly Property SubjectPrompt As String = "Subject:"
    Protected Overrides ReadOnly Property BodyPrompt As String = "Enter message, end with /EX"
    Protected Overrides ReadOnly Property Stored As String = "Message stored"

    Public Overrides Sub Greet(ByVal OnLink As Link)
        OnLink.Send("[SBBS-1.0-H$]" & vbCr & "Hello " & OnLink.Caller & ", this is the " & CallSign & " mail box." & vbCr & Prompt & vbCr)
    End Sub

    Protected Overrides Sub Command(ByVal OnLink As Link, ByVal Line As String)
        Dim Said As String = Line.Trim().ToUpper()
        Dim Held As List(Of String) = Mail.Waiting(OnLink.Caller)
        If Said = "LM" Then
            If Held.Count = 0 Then
                OnLink.Send("No messages for " & OnLink.Caller & vbCr & Prompt & vbCr)
            Else
                OnLink.Send("Msg#  To      From      Subject" & vbCr & String.Join("", Held.Select(Function(F, I) (I + 1) & "  " & OnLink.Caller & "  " & MailFolder.Header(File.ReadAllLines(F), "From") & "  " & MailFolder.Header(File.ReadAllLines(F), "Subject") & vbCr)) & Prompt & vbCr)
            End If
        ElseIf Said = "RM" Then
            Read.Clear()
            Read.AddRange(Held)
            OnLink.Send(String.Join("", Held.Select(Function(F) String.Join(vbCr, File.ReadAllLines(F)) & vbCr & "[End of Message]" & vbCr)) & Prompt & vbCr)
        ElseIf Said = "KM" Then
            Kill(OnLink)
        ElseIf Said.StartsWith("SP") OrElse Said.StartsWith("SB") Then
            StartMail(OnLink, Line.Trim().Substring(2))
        ElseIf IsBye(Line) Then
            OnLink.Send("73 de " & CallSign & vbCr)
            OnLink.Leave()
        Else
            OnLink.Send("Unknown command" & vbCr & Prompt & vbCr)
        End If
    End Sub
End Class

''' <summary>
''' A WinLink 2000 station: LM lists the mail waiting by 12-character id, R id reads one, KM deletes
''' what was read, SP SMTP: address sends, B ends the link.
''' </summary>
Public Class WinLinkStation
    Inherits MailStation

    Public Sub New(ByVal OwnCall As String, ByVal Folder As String)
        MyBase.New(OwnCall, Folder)
    End Sub

    Protected Overrides ReadOnly Property Prompt As String
        Get
            Return "CMS via " & CallSign & " >"
        End Get
    End Property
    Protected Overrides ReadOnly Property SubjectPrompt As String = "Enter subject line for new message:"
    Protected Overrides ReadOnly Property BodyPrompt As String = "Enter the message body ending with /EX on a separate line:"
    Protected Overrides ReadOnly Property Stored As String = "Message queued"

    Public Overrides Sub Greet(ByVal OnLink As Link)
        OnLink.Send("[WL2K-2.1-B2FWIHJM$]" & vbCr & "Welcome " & OnLink.Caller & vbCr & Prompt & vbCr)
    End Sub

    Protected Overrides Sub Command(ByVal OnLink As Link, ByVal Line As String)
        Dim Said As String = Line.Trim().ToUpper()
        Dim Held As List(Of String) = Mail.Waiting(OnLink.Caller)
        If Said = "LM" Then
            If Held.Count = 0 Then
                OnLink.Send("No messages pending..." & vbCr & Prompt & vbCr)
            Else
                OnLink.Send(String.Join("", Held.Select(Function(F) Path.GetFileNameWithoutExtension(F) & "  " & New FileInfo(F).Length & "  " & MailFolder.Header(File.ReadAllLines(F), "Subject") & vbCr)) & Prompt & vbCr)
            End If
        ElseIf Said.StartsWith("R ") Then
            Dim Wanted As String = Held.FirstOrDefault(Function(F) Path.GetFileNameWithoutExtension(F) = Said.Substring(2).Trim())
            If Wanted Is Nothing Then
                OnLink.Send("No such message" & vbCr & Prompt & vbCr)
                Exit Sub
            End If
            Read.Add(Wanted)
            Dim Lines() As String = File.ReadAllLines(Wanted)
            If Lines.Length > 0 AndAlso Lines(0) = "BelvaRo" Then Lines = Lines.Skip(1).ToArray()
            Dim From As String = MailFolder.Header(Lines, "From")
            OnLink.Send(String.Join(vbCr, {"Mid: " & Path.GetFileNameWithoutExtension(Wanted), "Date: " & MailFolder.Header(Lines, "Date"), "From: " & From, "To: " & MailFolder.Header(Lines, "To"), "Source: " & From, "Mbo: " & CallSign, "Subject: " & MailFolder.Header(Lines, "Subject"), ""}.Concat(MailFolder.Body(Lines))) & vbCr & Prompt & vbCr)
        ElseIf Said = "KM" Then
            Kill(OnLink)
        ElseIf Said.StartsWith("SP ") Then
            StartMail(OnLink, Regex.Replace(Line.Trim().Substring(3), "^SMTP:", "", RegexOptions.IgnoreCase))
        ElseIf IsBye(Line) Then
            OnLink.Send("Disconnecting" & vbCr)
            OnLink.Leave()
        Else
            OnLink.Send("Unknown command" & vbCr & Prompt & vbCr)
        End If
    End Sub
End Class

''' <summary>
''' An internet mail gateway: it greets with [GATEWAYSCS]; to [BELVARO] it answers QRU when no mail
''' waits, or QST and then, in one frame, each mail ended by EOF and NO-MORE-MESSAGES. After
''' SCS-SENDING-FILE it answers SCS-READY and stores each mail, ended by /EX, until
''' [NO-MORE-MESSAGES]; !!!DISCONNECT-FROM-ME!!! ends the link.
''' </summary>
Public Class GatewayStation
    Inherits Station
    Private ReadOnly Mail As MailFolder
    Private Receiving As List(Of String)

    Public Sub New(ByVal OwnCall As String, ByVal Folder As String)
        MyBase.New(OwnCall)
        Mail = New MailFolder(Folder)
    End Sub

    Public Overrides Sub Greet(ByVal OnLink As Link)
        OnLink.Send("[GATEWAYSCS]" & vbCr)
    End Sub

    Public Overrides Sub OnLine(ByVal OnLink As Link, ByVal Line As String)
        If Receiving IsNot Nothing Then
            If Line = "[NO-MORE-MESSAGES]" Then
                Receiving = Nothing
            Else
                Receiving.Add(Line)
                If Line.Trim() = "/EX" Then
                    Mail.Store(MailFolder.Header(Receiving.Skip(1).ToList(), "To"), Receiving)
                    Receiving = New List(Of String)
                End If
            End If
        ElseIf Line = "[BELVARO]" Then
            Dim Held As List(Of String) = Mail.Waiting(OnLink.Caller)
            If Held.Count = 0 Then
                OnLink.Send("QRU" & vbCr)
                Exit Sub
            End If
            OnLink.Send("QST" & vbCr)
            Dim Batch As String = ""
            For Each Waiting In Held
                Batch &= String.Join(vbCr, File.ReadAllLines(Waiting)) & vbCr & "EOF" & vbCr
                File.Delete(Waiting)
            Next
            OnLink.Send(Batch & "NO-MORE-MESSAGES" & vbCr)
        ElseIf Line = "SCS-SENDING-FILE" Then
            Receiving = New List(Of String)
            OnLink.Send("SCS-READY" & vbCr)
        ElseIf Line = "!!!DISCONNECT-FROM-ME!!!" Then
            OnLink.Leave()
        End If
    End Sub
End Class
