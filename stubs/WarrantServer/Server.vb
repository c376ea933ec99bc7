' Stand-in for the finance (QFINANCE/WARRANTS), HR (QPERSONNEL/EMPMAINT) and XDS servers: the
' loopback listener, the handshake and the dispatch of requests to the handler functions.
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Marks a handler: <c>Public Shared Function X(req As ServerRequest, conn As Connection) As
''' IEnumerable(Of ServerReply)</c>. It answers requests of App + Module + Cmd + Opt, and only those
''' with Status when a status is given (a status-specific handler wins).
''' </summary>
<AttributeUsage(AttributeTargets.Method, AllowMultiple:=True)>
Public Class RequestAttribute
    Inherits Attribute

    Public ReadOnly App As String
    Public ReadOnly [Module] As String
    Public ReadOnly Cmd As String
    Public ReadOnly Opt As String
    Public ReadOnly Status As String

    Public Sub New(app As String, moduleName As String, cmd As String, opt As String, Optional status As String = Nothing)
        Me.App = app
        Me.Module = moduleName
        Me.Cmd = cmd
        Me.Opt = opt
        Me.Status = status
    End Sub

    Friend ReadOnly Property Key As String
        Get
            Return RequestKey(App, [Module], Cmd, Opt, Status)
        End Get
    End Property

    Friend Shared Function RequestKey(app As String, moduleName As String, cmd As String, opt As String, status As String) As String
        Dim key As String = Trim(app) & "/" & Trim(moduleName) & " " & Trim(cmd) & "/" & Trim(opt)
        If status IsNot Nothing Then key &= " " & Trim(status)
        Return key
    End Function
End Class

''' <summary>One request of the finance or HR socket, as the client's ServerCommandInfo sent it.</summary>
Public Class ServerRequest
    Public App As String
    Public [Module] As String
    Public Task As String
    Public Cmd As String
    Public Opt As String
    Public Status As String
    Public Flag As String
    Public DatabaseName As String
    Public RecordSize As String
    Public NumberOfRecords As String
    ''' <summary>The request data.</summary>
    Public Message As String
End Class

''' <summary>One reply message; the client sees Cmd/Opt/Status/RecSize/TaskModule in its message header.</summary>
Public Class ServerReply
    Public Cmd As String
    Public Opt As String
    Public Status As String
    Public RecSize As String
    Public TaskModule As String
    ''' <summary>The message text (strInfo).</summary>
    Public Info As String = ""
    Public Records As New List(Of String)

    ''' <summary>
    ''' A reply to req with its cmd/opt and module; RecSize is the length of the first record
    ''' ("0" without records).
    ''' </summary>
    Public Shared Function Reply(req As ServerRequest, status As String, info As String, ParamArray records As String()) As ServerReply
        Return Reply(req, status, info, CType(records, IEnumerable(Of String)))
    End Function

    Public Shared Function Reply(req As ServerRequest, status As String, info As String, records As IEnumerable(Of String)) As ServerReply
        Dim r As New ServerReply With {.Cmd = req.Cmd, .Opt = req.Opt, .Status = status, .TaskModule = req.Module, .Info = If(info, "")}
        If records IsNot Nothing Then r.Records.AddRange(records)
        r.RecSize = If(r.Records.Count > 0, r.Records(0).Length, 0).ToString()
        Return r
    End Function
End Class

''' <summary>Reply helpers callable unqualified from any handler of the server.</summary>
Public Module RequestHelpers

    ''' <summary>Same as ServerReply.Reply.</summary>
    Public Function Reply(req As ServerRequest, status As String, info As String, ParamArray records As String()) As ServerReply
        Return ServerReply.Reply(req, status, info, records)
    End Function

    Public Function Reply(req As ServerRequest, status As String, info As String, records As IEnumerable(Of String)) As ServerReply
        Return ServerReply.Reply(req, status, info, records)
    End Function

    ''' <summary>03 with a record (made by format) for each row of the table that match takes; 04 with emptyMessage when none.</summary>
    Public Function RowsReply(req As ServerRequest, table As String, match As Func(Of Dictionary(Of String, String), Boolean),
                              format As Func(Of Dictionary(Of String, String), String), emptyMessage As String) As IEnumerable(Of ServerReply)
        Dim records As List(Of String)
        SyncLock DataStore.Lock
            records = DataStore.Table(table).Where(match).Select(format).ToList()
        End SyncLock
        If records.Count = 0 Then Return {Reply(req, "04", emptyMessage)}
        Return {Reply(req, "03", "", records)}
    End Function

End Module

''' <summary>One client connection: the handshake identity and per-connection state (multi-send accumulation).</summary>
Public Class Connection
    Public SessionId As String
    Public UserName As String
    Public ReadOnly State As New Dictionary(Of String, Object)

    ''' <summary>Data type the server announces and builds its records with.</summary>
    Public ReadOnly Property ServerDataType As String
        Get
            Return ServerHost.SERVER_DATA_TYPE
        End Get
    End Property
End Class

''' <summary>
''' Listens on 127.0.0.1; one thread per connection. First frame {"HELLO", sessionId, user} is answered
''' {"HELLO", "MPE"}; then each {"REQ", ...} gets its REP frames and an END frame, and each
''' {"XDS", op, args...} one {"XDSR", values...} frame.
''' </summary>
Public Class ServerHost

    Public Const SERVER_DATA_TYPE As String = "MPE"

    Private Shared _handlers As Dictionary(Of String, MethodInfo)

    Private ReadOnly _listener As TcpListener

    Private Sub New(listener As TcpListener)
        _listener = listener
    End Sub

    ''' <summary>
    ''' Loads the data folder (default: data beside the program) and the state file (default
    ''' ~/.norvelor-warrantserver/state.txt) and starts listening; port 0 takes a free port.
    ''' </summary>
    Public Shared Function Start(port As Integer, dataDir As String, stateFile As String) As ServerHost
        If String.IsNullOrEmpty(dataDir) Then dataDir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
        If String.IsNullOrEmpty(stateFile) Then
            stateFile = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".norvelor-warrantserver", "state.txt")
        End If
        DataStore.Open(dataDir)
        StateStore.Open(stateFile)
        FindHandlers()
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim host As New ServerHost(listener)
        Dim accept As New Thread(AddressOf host.AcceptLoop) With {.IsBackground = True, .Name = "accept"}
        accept.Start()
        Return host
    End Function

    Public ReadOnly Property Port As Integer
        Get
            Return CType(_listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Private Shared Sub FindHandlers()
        If _handlers IsNot Nothing Then Return
        Dim found As New Dictionary(Of String, MethodInfo)(StringComparer.OrdinalIgnoreCase)
        For Each t As Type In GetType(ServerHost).Assembly.GetTypes()
            For Each m As MethodInfo In t.GetMethods(BindingFlags.Public Or BindingFlags.Static)
                For Each a As RequestAttribute In m.GetCustomAttributes(GetType(RequestAttribute), False)
                    found(a.Key) = m
                Next
            Next
        Next
        _handlers = found
    End Sub

    Private Sub AcceptLoop()
        Do
            Dim client As TcpClient
            Try
                client = _listener.AcceptTcpClient()
            Catch ex As Exception
                Return
            End Try
            Dim worker As New Thread(Sub() Serve(client)) With {.IsBackground = True, .Name = "connection"}
            worker.Start()
        Loop
    End Sub

    Private Sub Serve(client As TcpClient)
        Dim conn As New Connection()
        Try
            Using stream As NetworkStream = client.GetStream()
                Dim frame As String() = WireFrame.Read(stream)
                If frame Is Nothing OrElse frame(0) <> "HELLO" Then Return
                conn.SessionId = frame(1)
                conn.UserName = frame(2)
                WireFrame.Write(stream, "HELLO", SERVER_DATA_TYPE)
                Do
                    frame = WireFrame.Read(stream)
                    If frame Is Nothing Then Exit Do
                    Select Case frame(0)
                        Case "REQ"
                            For Each r As ServerReply In Dispatch(ToRequest(frame), conn)
                                Dim parts As New List(Of String) From {"REP", r.Cmd, r.Opt, r.Status, r.RecSize, r.TaskModule, r.Info}
                                parts.AddRange(r.Records)
                                WireFrame.Write(stream, parts.ToArray())
                            Next
                            WireFrame.Write(stream, "END")
                        Case "XDS"
                            Dim answer As New List(Of String) From {"XDSR"}
                            answer.AddRange(Xds.Handle(conn, frame(1), frame.Skip(2).ToArray()))
                            WireFrame.Write(stream, answer.ToArray())
                    End Select
                Loop
            End Using
        Catch ex As IOException
            ' connection dropped
        Catch ex As ObjectDisposedException
        Catch ex As Exception
            ' e.g. a malformed frame: only this connection ends
            Console.Error.WriteLine("Connection of " & conn.UserName & " ended: " & ex.ToString())
        Finally
            client.Close()
        End Try
    End Sub

    Private Shared Function ToRequest(f As String()) As ServerRequest
        Return New ServerRequest With {.App = f(1), .Module = f(2), .Task = f(3), .Cmd = f(4), .Opt = f(5), .Status = f(6), .Flag = f(7),
                                       .DatabaseName = f(8), .RecordSize = f(9), .NumberOfRecords = f(10), .Message = f(11)}
    End Function

    ''' <summary>
    ''' Runs the handler of the request; unknown requests and handler failures get one reply with
    ''' status "04".
    ''' </summary>
    Private Shared Function Dispatch(req As ServerRequest, conn As Connection) As List(Of ServerReply)
        Dim handler As MethodInfo = Nothing
        If Not _handlers.TryGetValue(RequestAttribute.RequestKey(req.App, req.Module, req.Cmd, req.Opt, req.Status), handler) Then
            _handlers.TryGetValue(RequestAttribute.RequestKey(req.App, req.Module, req.Cmd, req.Opt, Nothing), handler)
        End If
        If handler Is Nothing Then
            Dim info As String = "Unknown request " & req.App & "/" & req.Module & " " & req.Cmd & "/" & req.Opt
            Console.Error.WriteLine(info & " status " & req.Status)
            Return New List(Of ServerReply) From {ServerReply.Reply(req, "04", info)}
        End If
        Try
            Dim replies As IEnumerable(Of ServerReply) = CType(handler.Invoke(Nothing, New Object() {req, conn}), IEnumerable(Of ServerReply))
            If replies Is Nothing Then Return New List(Of ServerReply)
            Return replies.ToList()
        Catch ex As Exception
            Dim inner As Exception = If(TypeOf ex Is TargetInvocationException AndAlso ex.InnerException IsNot Nothing, ex.InnerException, ex)
            Console.Error.WriteLine("Handler " & handler.DeclaringType.Name & "." & handler.Name & " failed: " & inner.ToString())
            Return New List(Of ServerReply) From {ServerReply.Reply(req, "04", "Server error: " & inner.Message)}
        End Try
    End Function

End Class
