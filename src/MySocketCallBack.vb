Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy

''' <summary>
''' Socket callback of the program. The socket proxy hands every reply message to OnReply, and this
''' class passes it on as events: NotifyProcessCommand for every message, NotifyProgress for
''' progress messages (status "05") and NotifyReceiveComplete for the final reply of a request.
''' With CACHE_RECORDS the records of the replies are collected in Records until ResetRecords.
''' </summary>
Public Class MySocketCallBack
    Inherits SocketCallBackBase

    Public Enum CACHING_MODE
        NO_CACHING = 0
        CACHE_RECORDS = 1
    End Enum

    ''' <summary>
    ''' A progress message from the server, e.g. "250 records read". ToString gives its text.
    ''' </summary>
    Public Class SearchProgressReport
        Private _message As String

        Public Sub New(ByVal message As String)
            _message = message
        End Sub

        Public Overrides Function ToString() As String
            Return Trim(_message)
        End Function
    End Class

    Public Event NotifyProcessCommand(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
    Public Event NotifyReceiveComplete(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
    Public Event NotifyServerTimeout(ByVal sender As Object)
    Public Event NotifyProgress(ByVal sender As Object, ByVal progress As SearchProgressReport)
    Public Event NotifyErrorInfo(ByVal sender As Object, ByRef lngErrorNum As Integer, ByVal strErrorInformation As String)

    Private _caching As CACHING_MODE = CACHING_MODE.NO_CACHING
    Private _records As New List(Of String)
    Private _suppressStatus As Boolean = False

    Public Property Caching As CACHING_MODE
        Get
            Return _caching
        End Get
        Set(ByVal value As CACHING_MODE)
            _caching = value
        End Set
    End Property

    ''' <summary>
    ''' Set by the searches that report their own progress on the status line.
    ''' </summary>
    Public Property SuppressStatus As Boolean
        Get
            Return _suppressStatus
        End Get
        Set(ByVal value As Boolean)
            _suppressStatus = value
        End Set
    End Property

    ''' <summary>
    ''' The records cached since the last ResetRecords, in arrival order. When none came the array
    ''' has one element that is Nothing, which is what the callers test.
    ''' </summary>
    Public ReadOnly Property Records As String()
        Get
            If _records.Count = 0 Then Return New String() {Nothing}
            Return _records.ToArray()
        End Get
    End Property

    Public Sub ResetRecords()
        _records.Clear()
    End Sub

    Public Overrides Sub OnReply(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal records() As String, ByVal isLast As Boolean)
        If _caching = CACHING_MODE.CACHE_RECORDS AndAlso records IsNot Nothing Then
            For Each rec As String In records
                If rec IsNot Nothing Then _records.Add(rec)
            Next
        End If

        RaiseEvent NotifyProcessCommand(sender, MH, strInfo, Nothing)

        If MH.strStatus = "05" Then
            RaiseEvent NotifyProgress(sender, New SearchProgressReport(strInfo))
        End If

        If isLast Then
            RaiseEvent NotifyReceiveComplete(sender, MH, strInfo, Nothing)
        End If
    End Sub

    Public Overrides Sub OnServerTimeout(ByVal sender As Object)
        RaiseEvent NotifyServerTimeout(sender)
    End Sub

End Class
