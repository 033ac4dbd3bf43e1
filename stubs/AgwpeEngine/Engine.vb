' Stand-in for the AGWPE packet engine and the radio stations behind it, for BelvaRo's AGW port.
' It listens on 127.0.0.1 (port 8000 unless --port says otherwise) and speaks the AGWPE frame
' protocol of stubs/AgwpePort: call registration ('X', 'x'), monitoring ('m'), the heard list
' ('H'), unproto frames ('M', shown back to monitoring clients as 'U'), connects ('C', and 'v'
' with via calls) answered after a short delay, connected data ('D') and disconnects ('d').
' The stations it plays are given on the command line as kind:CALL[:folder]:
'   echo:CALL           answers a connect and sends back each line (see Stations.vb)
'   node:CALL           connects on with "C CALL" to the other stations
'   bbs:CALL:folder     a packet BBS, winlink:CALL:folder a WinLink 2000 station and
'   gateway:CALL:folder an internet mail gateway, each with its mail in folder
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Engine
    ''' <summary>
    ''' Makes the station that answers a connect to that call.
    ''' </summary>
    Public ReadOnly Stations As New Dictionary(Of String, Func(Of Station))(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Heard As New List(Of String)
    Private ReadOnly Registered As New Dictionary(Of String, Client)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Clients As New List(Of Client)
    ''' <summary>
    ''' One lock for the engine's shared state and for every station.
    ''' </summary>
    Public ReadOnly Gate As New Object

    Sub Main(ByVal Args() As String)
        Dim Port As Integer = 8000
        For I As Integer = 0 To Args.Length - 1
            If Args(I) = "--port" Then
                I += 1
                Port = CInt(Args(I))
                Continue For
            End If
            Dim Parts() As String = Args(I).Split(New Char() {":"c}, 3)
            Dim CallSign As String = Parts(1).ToUpper()
            Dim Folder As String = If(Parts.Length > 2, Parts(2), Nothing)
            Select Case Parts(0)
                Case "echo" : Stations(CallSign) = Function() New EchoStation(CallSign)
                Case "node" : Stations(CallSign) = Function() New NodeStation(CallSign)
                Case "bbs" : Stations(CallSign) = Function() New BbsStation(CallSign, Folder)
                Case "winlink" : Stations(CallSign) = Function() New WinLinkStation(CallSign, Folder)
                Case "gateway" : Stations(CallSign) = Function() New GatewayStation(CallSign, Folder)
                Case Else : Throw New ArgumentException("Unknown station kind: " & Args(I))
            End Select
            Heard.Add(CallSign)
        Next
        Dim Listener As New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Console.WriteLine("AGWPE stand-in on 127.0.0.1:" & Port & ", stations: " & String.Join(" ", Stations.Keys))
        Do
            Dim Joined As New Client(Listener.AcceptTcpClient())
            SyncLock Gate
                Clients.Add(Joined)
            End SyncLock
            Dim Reader As New Thread(AddressOf Joined.Run)
            Reader.IsBackground = True
            Reader.Start()
        Loop
    End Sub

    ''' <summary>
    ''' Registers the call for the client, unless another client has it: the 'X' answer carries 1
    ''' for success and 0 for a refusal.
    ''' </summary>
    Public Function Register(ByVal Owner As Client, ByVal CallSign As String) As Boolean
        SyncLock Gate
            If Registered.ContainsKey(CallSign) AndAlso Registered(CallSign) IsNot Owner Then Return False
            Registered(CallSign) = Owner
            Return True
        End SyncLock
    End Function

    Public Sub Unregister(ByVal Owner As Client, ByVal CallSign As String)
        SyncLock Gate
            If Registered.ContainsKey(CallSign) AndAlso Registered(CallSign) Is Owner Then Registered.Remove(CallSign)
        End SyncLock
    End Sub

    Public Sub Leave(ByVal Owner As Client)
        SyncLock Gate
            Clients.Remove(Owner)
            For Each CallSign In Registered.Where(Function(R) R.Value Is Owner).Select(Function(R) R.Key).ToList()
                Registered.Remove(CallSign)
            Next
        End SyncLock
    End Sub

    ''' <summary>
    ''' An unproto frame heard on the air: every monitoring client gets it as a 'U' frame.
    ''' </summary>
    Public Sub Monitor(ByVal RadioPort As Byte, ByVal CallFrom As String, ByVal CallTo As String, ByVal Data() As Byte)
        Dim Text As String = " " & (RadioPort + 1) & ":Fm " & CallFrom & " To " & CallTo & " <UI pid=F0 Len=" & Data.Length & " >[" & Date.Now.ToString("HH:mm:ss") & "]" & vbCr & Encoding.ASCII.GetString(Data) & vbCr
        SyncLock Gate
            If Not Heard.Contains(CallFrom, StringComparer.OrdinalIgnoreCase) Then Heard.Add(CallFrom)
            For Each Listening In Clients.Where(Function(C) C.Monitoring)
                Listening.Send(RadioPort, "U"c, CallFrom, CallTo, Text)
            Next
        End SyncLock
    End Sub
End Module

''' <summary>
''' One program connected to the engine, with its links to stations by the call it connected to.
''' </summary>
Public Class Client
    Private ReadOnly Socket As TcpClient
    Private ReadOnly Stream As NetworkStream
    Private ReadOnly Links As New Dictionary(Of String, Link)(StringComparer.OrdinalIgnoreCase)
    Public Monitoring As Boolean

    Public Sub New(ByVal Accepted As TcpClient)
        Socket = Accepted
        Stream = Accepted.GetStream()
    End Sub

    Public Sub Run()
        Try
            Do
                Dim Frame As AgwpeEventArgs = AgwpePort.ReadFrame(Stream)
                If Frame Is Nothing Then Exit Do
                SyncLock Gate
                    Handle(Frame.HeaderBytes, Frame.DataBytes)
                End SyncLock
            Loop
        Catch ex As IOException
        End Try
        Leave(Me)
        Socket.Close()
    End Sub

    Public Sub Send(ByVal RadioPort As Byte, ByVal Kind As Char, ByVal CallFrom As String, ByVal CallTo As String, ByVal Text As String)
        Send(RadioPort, Kind, CallFrom, CallTo, Encoding.ASCII.GetBytes(Text))
    End Sub

    Public Sub Send(ByVal RadioPort As Byte, ByVal Kind As Char, ByVal CallFrom As String, ByVal CallTo As String, ByVal Data() As Byte)
        Dim Frame() As Byte = AgwpePort.MakeFrame(RadioPort, Kind, CallFrom, CallTo, Data)
        Try
            Stream.Write(Frame, 0, Frame.Length)
        Catch ex As IOException
        End Try
    End Sub

    Private Sub Handle(ByVal Header() As Byte, ByVal Data() As Byte)
        Dim RadioPort As Byte = Header(0)
        Dim CallFrom As String = AgwpePort.CallAt(Header, 8)
        Dim CallTo As String = AgwpePort.CallAt(Header, 18)
        Select Case Chr(Header(4))
            Case "X"
                Send(RadioPort, "X"c, CallFrom, "", New Byte() {If(Register(Me, CallFrom), CByte(1), CByte(0))})
            Case "x"
                Unregister(Me, CallFrom)
            Case "m"
                Monitoring = Not Monitoring
            Case "H"
                For Each CallSign In Heard
                    Send(RadioPort, "H"c, CallSign, "", CallSign & " " & Date.Now.ToString("HH:mm:ss") & ChrW(0))
                Next
            Case "M"
                Monitor(RadioPort, CallFrom, CallTo, Data)
            Case "C", "v"
                Connect(RadioPort, CallFrom, CallTo)
            Case "D"
                If Links.ContainsKey(CallTo) Then Links(CallTo).Receive(Encoding.ASCII.GetString(Data))
            Case "d"
                If Links.ContainsKey(CallTo) Then Disconnected(Links(CallTo))
        End Select
    End Sub

    ''' <summary>
    ''' A connect is answered after a short delay, as a radio link takes time to come up: with
    ''' "*** CONNECTED With Station CALL" and the station's greeting, or with a retry-out when no
    ''' station has that call.
    ''' </summary>
    Private Sub Connect(ByVal RadioPort As Byte, ByVal CallFrom As String, ByVal CallTo As String)
        Dim Answer As New Thread(Sub()
                                     Thread.Sleep(300)
                                     SyncLock Gate
                                         If Not Stations.ContainsKey(CallTo) Then
                                             Send(RadioPort, "d"c, CallTo, CallFrom, "*** DISCONNECTED RETRYOUT With " & CallTo & vbCr)
                                             Exit Sub
                                         End If
                                         Dim Opened As New Link(Me, RadioPort, CallFrom, CallTo)
                                         Links(CallTo) = Opened
                                         Send(RadioPort, "C"c, CallTo, CallFrom, "*** CONNECTED With Station " & CallTo & vbCr)
                                         Opened.Enter(CallTo)
                                     End SyncLock
                                 End Sub)
        Answer.IsBackground = True
        Answer.Start()
    End Sub

    ''' <summary>
    ''' The link is down, by the program's disconnect or because the stations on it have left.
    ''' </summary>
    Public Sub Disconnected(ByVal Closed As Link)
        Links.Remove(Closed.Remote)
        Send(Closed.RadioPort, "d"c, Closed.Remote, Closed.Caller, "*** DISCONNECTED From Station " & Closed.Remote & vbCr)
    End Sub
End Class

''' <summary>
''' A connected link from the program's call to the call it connected to. Lines sent on it go to
''' the station on top; a node puts the station it connects on to above itself.
''' </summary>
Public Class Link
    Public ReadOnly Owner As Client
    Public ReadOnly RadioPort As Byte
    Public ReadOnly Caller As String
    Public ReadOnly Remote As String
    Private ReadOnly Path As New List(Of Station)
    Private Pending As String = ""

    Public Sub New(ByVal OwnedBy As Client, ByVal OnPort As Byte, ByVal FromCall As String, ByVal ToCall As String)
        Owner = OwnedBy
        RadioPort = OnPort
        Caller = FromCall
        Remote = ToCall
    End Sub

    ''' <summary>
    ''' Sends text to the program; each line ends with CR, as on the air.
    ''' </summary>
    Public Sub Send(ByVal Text As String)
        Owner.Send(RadioPort, "D"c, Remote, Caller, Text)
    End Sub

    Public Sub Enter(ByVal CallSign As String)
        Dim Reached As Station = Stations(CallSign)()
        Path.Add(Reached)
        Reached.Greet(Me)
    End Sub

    ''' <summary>
    ''' The station on top ends its part: the one below gets the link back, or the link goes down.
    ''' </summary>
    Public Sub Leave()
        Path.RemoveAt(Path.Count - 1)
        If Path.Count = 0 Then
            Owner.Disconnected(Me)
        Else
            Path.Last().Returned(Me)
        End If
    End Sub

    Public Sub Receive(ByVal Text As String)
        Pending &= Text.Replace(vbLf, "")
        Do While Pending.Contains(vbCr) AndAlso Path.Count > 0
            Dim Line As String = Pending.Substring(0, Pending.IndexOf(vbCr))
            Pending = Pending.Substring(Line.Length + 1)
            Path.Last().OnLine(Me, Line)
        Loop
    End Sub
End Class
