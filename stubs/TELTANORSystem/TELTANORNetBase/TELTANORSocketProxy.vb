' Stand-in for the vendor framework (TELTANORSystem): the socket proxy that carries the program's
' requests to the finance and HR servers (here: the WarrantServer replacement on one loopback port).
Imports System.IO
Imports System.Net.Sockets
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' One TCP connection to the server. SendCommand writes the request and reads every reply frame
    ''' up to the end frame, then posts the replies to the socket's callback on the calling thread, so
    ''' they arrive while the caller pumps messages (Application.DoEvents).
    ''' </summary>
    Public Class TELTANORSocketProxy

        ''' <summary>Header of one reply message, as the callbacks receive it.</summary>
        Public Structure MessageHeaderNET
            Public strCmd As String
            Public strOption As String
            Public strStatus As String
            Public strRec_Size As String
            Public strTask_Module As String
        End Structure

        ''' <summary>State of a request, passed along with each reply.</summary>
        Public Enum ServerRequestStatus
            Pending = 0
        End Enum

        ''' <summary>How long SendCommand waits for the server before it reports a timeout.</summary>
        Private Const REPLY_TIMEOUT_MS As Integer = 60000
        Private Const LOG_SIZE As Integer = 300

        Private Shared ReadOnly _log As New List(Of String)
        <ThreadStatic()> Private Shared _marshal As Control

        Private ReadOnly _name As String
        Private ReadOnly _server As String
        Private ReadOnly _port As Integer
        Private ReadOnly _callBack As SocketCallBackBase
        Private ReadOnly _lock As New Object
        Private _client As TcpClient
        Private _stream As NetworkStream
        Private _serverDataType As String = ""

        ''' <summary>Task info the program switches between requests (e.g. HRPPMN → HRELSX).</summary>
        Public Property TaskInfo As ServerTaskInfo
        ''' <summary>The last command sent (callers also set it before SendCommand).</summary>
        Public Property CommandInfo As ServerCommandInfo

        ''' <summary>
        ''' Connects at once; a failed connection is retried by the next SendCommand, which reports
        ''' OnServerTimeout when it fails again.
        ''' </summary>
        Friend Sub New(name As String, taskInfo As ServerTaskInfo, server As String, port As Integer, callBack As SocketCallBackBase)
            _name = name
            _server = server
            _port = port
            _callBack = callBack
            Me.TaskInfo = taskInfo
            Try
                Connect()
            Catch ex As Exception
                AddLog(_name & ": cannot connect to " & server & ":" & port & " (" & ex.Message & ")")
            End Try
        End Sub

        ''' <summary>Data type the server named in the handshake ("MPE").</summary>
        Public ReadOnly Property ServerDataType As String
            Get
                Return _serverDataType
            End Get
        End Property

        ''' <summary>Sends with the task info of the command itself.</summary>
        Public Sub SendCommand(commandInfo As ServerCommandInfo)
            SendCommand(commandInfo.TaskInfo, commandInfo)
        End Sub

        ''' <summary>
        ''' Sends one request and posts each reply to the callback (the last one with isLast = True).
        ''' An intermediate message of a multi-send request gets no reply. When the server cannot be
        ''' reached or does not answer, OnServerTimeout is posted instead.
        ''' </summary>
        Public Sub SendCommand(taskInfo As ServerTaskInfo, commandInfo As ServerCommandInfo)
            Me.CommandInfo = commandInfo
            Dim replies As List(Of String()) = Nothing
            Try
                replies = Exchange(taskInfo, commandInfo)
            Catch ex As Exception
                AddLog(_name & ": no answer (" & ex.Message & ")")
                If _callBack IsNot Nothing Then
                    Post(Sub() _callBack.OnServerTimeout(Me))
                End If
                Return
            End Try
            If _callBack Is Nothing Then Return
            For i As Integer = 0 To replies.Count - 1
                Dim frame As String() = replies(i)
                Dim isLast As Boolean = (i = replies.Count - 1)
                Post(Sub()
                         Dim mh As MessageHeaderNET = ToHeader(frame)
                         _callBack.OnReply(Me, mh, frame(6), frame.Skip(7).ToArray(), isLast)
                     End Sub)
            Next
        End Sub

        ''' <summary>
        ''' Writes the request and returns its reply frames ({"REP", cmd, opt, status, recSize,
        ''' taskModule, info, records...}) without raising anything; the framework's own helpers
        ''' (MTransCtl, W4Manager) read them directly.
        ''' </summary>
        Friend Function Exchange(taskInfo As ServerTaskInfo, commandInfo As ServerCommandInfo) As List(Of String())
            Dim replies As New List(Of String())
            SyncLock _lock
                Try
                    If _client Is Nothing Then Connect()
                    With commandInfo
                        AddLog(_name & " > " & taskInfo.Task_App & "/" & taskInfo.Task_Module & " " & .Command & "/" & .Option & " " & .Status & " (" & Len(.Message) & " chars)")
                        WireFrame.Write(_stream, "REQ", taskInfo.Task_App, taskInfo.Task_Module, taskInfo.Task_Task,
                                        .Command, .Option, .Status, .Flag, .DatabaseName, .RecordSize, .NumberOfRecords, .Message)
                    End With
                    Do
                        Dim frame As String() = WireFrame.Read(_stream)
                        If frame Is Nothing Then Throw New IOException("connection closed by the server")
                        If frame(0) = "END" Then Exit Do
                        replies.Add(frame)
                        AddLog(_name & " < " & frame(1) & "/" & frame(2) & " status " & frame(3) & " " & (frame.Length - 7) & " record(s) " & Left(frame(6), 60))
                    Loop
                Catch
                    Disconnect()
                    Throw
                End Try
            End SyncLock
            Return replies
        End Function

        Private Shared Function ToHeader(frame As String()) As MessageHeaderNET
            Dim mh As New MessageHeaderNET
            mh.strCmd = frame(1)
            mh.strOption = frame(2)
            mh.strStatus = frame(3)
            mh.strRec_Size = frame(4)
            mh.strTask_Module = frame(5)
            Return mh
        End Function

        Private Sub Connect()
            _client = New TcpClient(_server, _port)
            _client.ReceiveTimeout = REPLY_TIMEOUT_MS
            _stream = _client.GetStream()
            _serverDataType = Handshake(_stream)
            AddLog(_name & ": connected to " & _server & ":" & _port & " (" & _serverDataType & ")")
        End Sub

        Private Sub Disconnect()
            Try
                If _client IsNot Nothing Then _client.Close()
            Catch
            End Try
            _client = Nothing
            _stream = Nothing
        End Sub

        ''' <summary>First frame on every connection: the session and user; the server answers with its data type.</summary>
        Friend Shared Function Handshake(stream As Stream) As String
            WireFrame.Write(stream, "HELLO", TELTANORClass.SessionID, TELTANORClass.UserName)
            Dim answer As String() = WireFrame.Read(stream)
            If answer Is Nothing OrElse answer(0) <> "HELLO" Then Throw New IOException("no handshake from the server")
            Return answer(1)
        End Function

        ''' <summary>
        ''' Runs the action later on the calling thread, through a hidden control made on that thread.
        ''' </summary>
        Friend Shared Sub Post(action As Action)
            If _marshal Is Nothing Then
                _marshal = New Control()
                Dim handle As IntPtr = _marshal.Handle
            End If
            _marshal.BeginInvoke(action)
        End Sub

        ''' <summary>Adds a line to the short in-memory log that ShowStatus lists.</summary>
        Friend Shared Sub AddLog(text As String)
            SyncLock _log
                _log.Add(Now.ToString("HH:mm:ss") & "  " & text)
                If _log.Count > LOG_SIZE Then _log.RemoveAt(0)
            End SyncLock
        End Sub

        Friend Shared Function GetLog() As String()
            SyncLock _log
                Return _log.ToArray()
            End SyncLock
        End Function

    End Class

End Namespace
