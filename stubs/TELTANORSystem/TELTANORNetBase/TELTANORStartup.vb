' Stand-in for the vendor framework (TELTANORSystem): program start-up – session identity, the
' finance socket and the first settings request.
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Namespace TELTANORSystem.TELTANORNetBase

    Public Class TELTANORStartup

        Private Shared _clientSocket As TELTANORSocketProxy

        ''' <summary>The socket made by SetupComms.</summary>
        Public Shared ReadOnly Property ClientSocket As TELTANORSocketProxy
            Get
                Return _clientSocket
            End Get
        End Property

        ''' <summary>Framework start; the stand-in has nothing to prepare beyond the key dictionary.</summary>
        Public Shared Sub TELTANORStartUp(p1 As Boolean, p2 As Integer, p3 As Integer)
            If TELTANORGlobal.CmdLineDictionary Is Nothing Then
                TELTANORGlobal.CmdLineDictionary = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            End If
        End Sub

        ''' <summary>
        ''' Fills TELTANORClass from the command-line keys USER, DI, YR, SID, PORT and HOST; a key
        ''' that is absent or blank is read from the environment variable TELTANOR_&lt;key&gt;.
        ''' </summary>
        Public Shared Sub SetupQCC()
            TELTANORClass.UserName = KeyValue("USER")
            TELTANORClass.UserDiNo = KeyValue("DI")
            TELTANORClass.UserYear = KeyValue("YR")
            TELTANORClass.SessionID = KeyValue("SID")
            TELTANORClass.Server = KeyValue("HOST")
            Dim port As Integer
            Integer.TryParse(KeyValue("PORT"), port)
            TELTANORClass.Port = port
        End Sub

        Private Shared Function KeyValue(key As String) As String
            Dim value As String = Nothing
            If TELTANORGlobal.CmdLineDictionary.TryGetValue(key, value) AndAlso Not String.IsNullOrEmpty(Trim(value)) Then Return Trim(value)
            Return TELTANORGlobal.GetTELTANORStringRes(key)
        End Function

        ''' <summary>
        ''' Reads the user's settings of product/application from the XDS service, then raises
        ''' DoneGettingSettings on the registered XDS callback (posted to this thread).
        ''' </summary>
        Public Shared Sub GetSettings(userName As String, product As String, appName As String, section As String, p5 As Object, p6 As Boolean, p7 As Boolean)
            Dim entries As QSSXDSProxy.SettingsEntryNET() = QSSXDSProxy.LoadSettings(userName, product, appName)
            Dim cb As XDSCallBackBase = TELTANORGlobal.XDSCallBack
            If cb IsNot Nothing Then TELTANORSocketProxy.Post(Sub() cb.OnDoneGettingSettings(Nothing, entries))
        End Sub

        ''' <summary>
        ''' Connects ClientSocket to the server of product/module; it reports to the socket callback
        ''' registered last. Also looks up the name of the logon district.
        ''' </summary>
        Public Sub SetupComms(taskInfo As ServerTaskInfo, product As String, moduleName As String)
            Dim server As String = TELTANORGlobal.GetServerIPFromModuleName(product, moduleName, TELTANORClass.Server)
            Dim port As String = TELTANORGlobal.GetServerPortFromModuleName(product, moduleName, CStr(TELTANORClass.Port))
            _clientSocket = New TELTANORSocketProxy("CLIENTSOCKET", taskInfo, server, CInt(port), TELTANORGlobal.SocketCallBack)
            Try
                TELTANORClass.UserDiName = TELTANORGlobal.GetDistrictName(TELTANORClass.UserDiNo)
            Catch ex As Exception
                TELTANORSocketProxy.AddLog("XDS: " & ex.Message)
            End Try
        End Sub

    End Class

End Namespace
