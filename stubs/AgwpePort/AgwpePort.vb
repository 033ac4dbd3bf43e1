' Stand-in for the third-party AgwpePort component (not served by any registry): a small TCP
' client of the AGWPE packet engine's frame protocol, with only the members BelvaRo calls.
' A frame is a 36-byte little-endian header (0 radio port, 4 kind letter, 6 PID, 8-17 call from,
' 18-27 call to, 28-31 data length) followed by the data.
Imports System.ComponentModel
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Data of one frame received from the engine.
''' </summary>
Public Class AgwpeEventArgs
    Inherits EventArgs
    Private ReadOnly mHeader() As Byte
    Private ReadOnly mData() As Byte
    Public Sub New(ByVal Header() As Byte, ByVal Data() As Byte)
        mHeader = Header
        mData = Data
    End Sub
    Public ReadOnly Property HeaderBytes() As Byte()
        Get
            Return mHeader
        End Get
    End Property
    Public ReadOnly Property DataBytes() As Byte()
        Get
            Return mData
        End Get
    End Property
End Class

''' <summary>
''' Link to the AGWPE engine. FrameReceived is raised on a reader thread for each frame.
''' </summary>
Public Class AgwpePort
    Inherits Component
    Public Event FrameReceived(ByVal sender As Object, ByVal e As AgwpeEventArgs)
    Public Property Host As String = "localhost"
    Public Property Port As Integer = 8000
    Public Property RadioPort As Byte
    Public Property TimeOut As Long = 3000
    Private Client As TcpClient
    Private Stream As NetworkStream
    Private ReadOnly WriteLock As New Object

    Public Sub New(ByVal container As IContainer)
        If container IsNot Nothing Then container.Add(Me)
    End Sub

    Public ReadOnly Property IsOpen() As Boolean
        Get
            Return Client IsNot Nothing AndAlso Client.Connected
        End Get
    End Property

    ''' <summary>
    ''' Connects to Host:Port within TimeOut milliseconds and starts the reader thread.
    ''' </summary>
    Public Sub Open()
        Dim NewClient As New TcpClient()
        If Not NewClient.ConnectAsync(Host, Port).Wait(CInt(TimeOut)) Then
            NewClient.Close()
            Throw New SocketException(10060)
        End If
        Client = NewClient
        Stream = Client.GetStream()
        Dim Reader As New Thread(AddressOf ReadFrames)
        Reader.IsBackground = True
        Reader.Start(Stream)
    End Sub

    Public Sub Close()
        If Client IsNot Nothing Then Client.Close()
        Client = Nothing
        Stream = Nothing
    End Sub

    ''' <summary>
    ''' Disposing the component (with the form that holds it) closes the link.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then Close()
        MyBase.Dispose(disposing)
    End Sub

    Public Sub RegisterCallSign(ByVal CallSign As String)
        SendFrame(0, "X"c, CallSign, "", Nothing)
    End Sub

    Public Sub UnRegisterCallSign(ByVal CallSign As String)
        SendFrame(0, "x"c, CallSign, "", Nothing)
    End Sub

    Public Sub StartMonitoring()
        SendFrame(0, "m"c, "", "", Nothing)
    End Sub

    Public Sub StationsHeard(ByVal RadioPortNum As Byte)
        SendFrame(RadioPortNum, "H"c, "", "", Nothing)
    End Sub

    Public Sub SendUnproto(ByVal RadioPortNum As Byte, ByVal CallFrom As String, ByVal CallTo As String, ByVal Data() As Byte)
        SendFrame(RadioPortNum, "M"c, CallFrom, CallTo, Data)
    End Sub

    Public Sub SendAX25Data(ByVal RadioPortNum As Byte, ByVal CallFrom As String, ByVal CallTo As String, ByVal Data() As Byte)
        SendFrame(RadioPortNum, "D"c, CallFrom, CallTo, Data)
    End Sub

    Public Sub AX25Connect(ByVal RadioPortNum As Byte, ByVal CallFrom As String, ByVal CallTo As String)
        SendFrame(RadioPortNum, "C"c, CallFrom, CallTo, Nothing)
    End Sub

    ''' <summary>
    ''' Connect through the via calls: a 'v' frame whose data is the count, then 10 bytes a call.
    ''' </summary>
    Public Sub AX25Connect(ByVal RadioPortNum As Byte, ByVal CallFrom As String, ByVal CallTo As String, ByVal Via() As String)
        Dim Data(Via.Length * 10) As Byte
        Data(0) = CByte(Via.Length)
        For I As Integer = 0 To Via.Length - 1
            PutCall(Data, 1 + I * 10, Via(I))
        Next
        SendFrame(RadioPortNum, "v"c, CallFrom, CallTo, Data)
    End Sub

    Public Sub AX25Disconnect(ByVal RadioPortNum As Byte, ByVal CallFrom As String, ByVal CallTo As String)
        SendFrame(RadioPortNum, "d"c, CallFrom, CallTo, Nothing)
    End Sub

    Private Shared Sub PutCall(ByVal Buffer() As Byte, ByVal Offset As Integer, ByVal CallSign As String)
        Dim Bytes() As Byte = Encoding.ASCII.GetBytes(If(CallSign, "").Trim())
        Array.Copy(Bytes, 0, Buffer, Offset, Math.Min(Bytes.Length, 9))
    End Sub

    Private Sub SendFrame(ByVal RadioPortNum As Byte, ByVal Kind As Char, ByVal CallFrom As String, ByVal CallTo As String, ByVal Data() As Byte)
        If Not IsOpen Then Throw New InvalidOperationException("The AGWPE port is not open.")
        Dim Frame() As Byte = MakeFrame(RadioPortNum, Kind, CallFrom, CallTo, Data)
        SyncLock WriteLock
            Stream.Write(Frame, 0, Frame.Length)
        End SyncLock
    End Sub

    ''' <summary>
    ''' One frame: the header, then the data (none when Data is Nothing).
    ''' </summary>
    Friend Shared Function MakeFrame(ByVal RadioPortNum As Byte, ByVal Kind As Char, ByVal CallFrom As String, ByVal CallTo As String, ByVal Data() As Byte) As Byte()
        If Data Is Nothing Then Data = New Byte() {}
        Dim Frame(35 + Data.Length) As Byte
        Frame(0) = RadioPortNum
        Frame(4) = AscW(Kind)
        Frame(6) = &HF0
        PutCall(Frame, 8, CallFrom)
        PutCall(Frame, 18, CallTo)
        BitConverter.GetBytes(Data.Length).CopyTo(Frame, 28)
        Data.CopyTo(Frame, 36)
        Return Frame
    End Function

    ''' <summary>
    ''' The call sign held in the header at Offset (8 call from, 18 call to).
    ''' </summary>
    Friend Shared Function CallAt(ByVal Header() As Byte, ByVal Offset As Integer) As String
        Return Encoding.ASCII.GetString(Header, Offset, 10).TrimEnd(ChrW(0)).Trim()
    End Function

    Private Shared Function ReadFull(ByVal Source As IO.Stream, ByVal Count As Integer) As Byte()
        Dim Buffer(Count - 1) As Byte
        Dim Done As Integer = 0
        While Done < Count
            Dim Got As Integer = Source.Read(Buffer, Done, Count - Done)
            If Got = 0 Then Return Nothing
            Done += Got
        End While
        Return Buffer
    End Function

    ''' <summary>
    ''' The next frame from the stream, or Nothing when the stream has ended.
    ''' </summary>
    Friend Shared Function ReadFrame(ByVal Source As IO.Stream) As AgwpeEventArgs
        Dim Header() As Byte = ReadFull(Source, 36)
        If Header Is Nothing Then Return Nothing
        Dim Data() As Byte = ReadFull(Source, BitConverter.ToInt32(Header, 28))
        If Data Is Nothing Then Return Nothing
        Return New AgwpeEventArgs(Header, Data)
    End Function

    Private Sub ReadFrames(ByVal State As Object)
        Dim Source As NetworkStream = State
        Try
            Do
                Dim Frame As AgwpeEventArgs = ReadFrame(Source)
                If Frame Is Nothing Then Exit Do
                RaiseEvent FrameReceived(Me, Frame)
            Loop
        Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is ObjectDisposedException
            ' The link was closed.
        End Try
    End Sub
End Class
