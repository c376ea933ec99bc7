' Stand-in for the vendor framework (TELTANORSystem): the callback base classes that the program's
' My*CallBack classes derive from and that the Register*CallBack calls take.

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' Receives the replies of one socket proxy. The proxy posts each call to the thread that sent
    ''' the request, so a caller's DoEvents loop runs them.
    ''' </summary>
    Public MustInherit Class SocketCallBackBase
        ''' <summary>Each reply message, in order; isLast = True for the final reply of the request.</summary>
        Public MustOverride Sub OnReply(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, records As String(), isLast As Boolean)
        ''' <summary>The server could not be reached or did not answer.</summary>
        Public MustOverride Sub OnServerTimeout(sender As Object)
    End Class

    ''' <summary>
    ''' Receives the answers of the XDS service (settings and master files).
    ''' </summary>
    Public MustInherit Class XDSCallBackBase
        Public MustOverride Sub OnDoneGettingMF(sender As Object)
        Public MustOverride Sub OnDoneGettingSettings(sender As Object, entries As QSSXDSProxy.SettingsEntryNET())
    End Class

    ''' <summary>Registered with RegisterServerTimerCallBack; the stand-in raises nothing on it.</summary>
    Public MustInherit Class ServerTimerCallBackBase
    End Class

    ''' <summary>Registered with RegisterClientServerStatusCallBack; the stand-in raises nothing on it.</summary>
    Public MustInherit Class ServerStatusCallBackBase
    End Class

End Namespace
