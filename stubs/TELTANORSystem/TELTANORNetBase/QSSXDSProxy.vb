' Stand-in for the vendor framework (TELTANORSystem): the XDS proxy – user settings, master files and
' security, fetched from the WarrantServer replacement over its own loopback connection.
Imports System.Net.Sockets

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' All members are Shared. Each XDS request is one frame {"XDS", op, args...} answered by one
    ''' frame {"XDSR", values...} (ops: see the WarrantServer's Xds.vb). Settings, master files and
    ''' security are kept in a cache once fetched.
    ''' </summary>
    Public Class QSSXDSProxy

        ''' <summary>One saved setting of the user.</summary>
        Public Class SettingsEntryNET
            Public Section As String
            Public Key As String
            Public Value As String
            Public Description As String
        End Class

        ''' <summary>Module-level and task-level security flags of one product/module.</summary>
        Private Class ModuleSecurity
            Public Enabled As String
            Public Access As String
            Public ReadOnly TaskEnabled As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Public ReadOnly TaskAccess As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        End Class

        Private Shared ReadOnly _lock As New Object
        Private Shared _client As TcpClient
        Private Shared _stream As NetworkStream

        Private Shared _settingsProduct As String
        Private Shared _settingsApp As String
        Private Shared ReadOnly _settings As New Dictionary(Of String, SettingsEntryNET)(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly _requestedMF As New List(Of String)
        Private Shared ReadOnly _masterFiles As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly _security As New Dictionary(Of String, ModuleSecurity)(StringComparer.OrdinalIgnoreCase)

#Region " Connection "

        ''' <summary>
        ''' Sends one XDS request to the server named in TELTANORClass (Server, Port) and returns the
        ''' values of the answer. A failed connection is opened again by the next request.
        ''' </summary>
        Public Shared Function Request(op As String, ParamArray args As String()) As String()
            Dim frame As New List(Of String) From {"XDS", op}
            frame.AddRange(args)
            SyncLock _lock
                Try
                    If _client Is Nothing Then
                        _client = New TcpClient(TELTANORClass.Server, TELTANORClass.Port)
                        _stream = _client.GetStream()
                        TELTANORSocketProxy.Handshake(_stream)
                    End If
                    WireFrame.Write(_stream, frame.ToArray())
                    Dim answer As String() = WireFrame.Read(_stream)
                    If answer Is Nothing Then Throw New IO.IOException("XDS connection closed by the server")
                    TELTANORSocketProxy.AddLog("XDS " & op & " " & Join(args, " ").Substring(0, Math.Min(60, Join(args, " ").Length)) & " → " & (answer.Length - 1) & " value(s)")
                    Return answer.Skip(1).ToArray()
                Catch
                    If _client IsNot Nothing Then _client.Close()
                    _client = Nothing
                    Throw
                End Try
            End SyncLock
        End Function

#End Region

#Region " Settings "

        ''' <summary>
        ''' Fetches every setting of user/product/application into the cache (TELTANORStartup.GetSettings).
        ''' </summary>
        Friend Shared Function LoadSettings(userName As String, product As String, appName As String) As SettingsEntryNET()
            _settingsProduct = product
            _settingsApp = appName
            Dim values As String() = Request("GETSETTINGS", userName, product, appName)
            _settings.Clear()
            For i As Integer = 0 To values.Length - 4 Step 4
                Dim entry As New SettingsEntryNET With {.Section = values(i), .Key = values(i + 1), .Value = values(i + 2), .Description = values(i + 3)}
                _settings(entry.Section & "|" & entry.Key) = entry
            Next
            Return _settings.Values.ToArray()
        End Function

        ''' <summary>A loaded setting, or defaultValue when it was never saved.</summary>
        Public Shared Function SettingValue(section As String, key As String, defaultValue As String) As String
            Dim entry As SettingsEntryNET = Nothing
            If _settings.TryGetValue(section & "|" & key, entry) Then Return entry.Value
            Return defaultValue
        End Function

        ''' <summary>Saves a setting of the user (product/application of GetSettings) on the server.</summary>
        Public Shared Sub AddSettingsUpdate(section As String, key As String, value As String, description As String, p5 As Boolean)
            Request("SETSETTING", TELTANORClass.UserName, _settingsProduct, _settingsApp, section, key, value, description)
            _settings(section & "|" & key) = New SettingsEntryNET With {.Section = section, .Key = key, .Value = value, .Description = description}
        End Sub

#End Region

#Region " Master files "

        ''' <summary>Queues a master file for the next GetRequestedMF.</summary>
        Public Shared Sub ADDMF(masterFileName As String, key As String)
            If Not _requestedMF.Contains(masterFileName) Then _requestedMF.Add(masterFileName)
        End Sub

        ''' <summary>
        ''' Fetches the queued master files, then raises DoneGettingMF on the registered XDS callback
        ''' (posted to this thread).
        ''' </summary>
        Public Shared Sub GetRequestedMF()
            For Each name As String In _requestedMF.ToArray()
                _masterFiles(name) = Request("GETMF", name)
            Next
            _requestedMF.Clear()
            Dim cb As XDSCallBackBase = TELTANORGlobal.XDSCallBack
            If cb IsNot Nothing Then TELTANORSocketProxy.Post(Sub() cb.OnDoneGettingMF(Nothing))
        End Sub

        ''' <summary>
        ''' Puts the records of a master file (fetched now when no GetRequestedMF brought it) and its
        ''' key field into the request dictionary for ReturnMFAsObjectDictionary. The list and
        ''' display arguments are not needed by the stand-in.
        ''' </summary>
        Public Shared Sub SetupMF(masterFileName As String, listName As String, controlCenterDictionary As Dictionary(Of String, Object), keyField As String,
                                  p5 As String, p6 As String, p7 As String, p8 As String, p9 As String, p10 As String, p11 As String, p12 As String, p13 As String, p14 As String)
            If Not _masterFiles.ContainsKey(masterFileName) Then _masterFiles(masterFileName) = Request("GETMF", masterFileName)
            controlCenterDictionary("MasterFile") = masterFileName
            controlCenterDictionary("KeyField") = keyField
            controlCenterDictionary("Records") = _masterFiles(masterFileName)
        End Sub

        ''' <summary>
        ''' One record object per master-file record (template.FromString), keyed by the trimmed
        ''' value of the key field named in SetupMF; a repeated key gets "#n" appended.
        ''' </summary>
        Public Shared Function ReturnMFAsObjectDictionary(controlCenterDictionary As Dictionary(Of String, Object), template As IMasterfileRetriever, serverDataType As String) As Dictionary(Of String, IMasterfileRetriever)
            Dim result As New Dictionary(Of String, IMasterfileRetriever)
            Dim maker As Object = template
            Dim keyField As String = CStr(controlCenterDictionary("KeyField"))
            Dim n As Integer = 0
            For Each record As String In CType(controlCenterDictionary("Records"), String())
                Dim item As Object = maker.FromString(record, serverDataType)
                Dim key As String = Trim(CStr(CallByName(item, keyField, CallType.Get)))
                n += 1
                If result.ContainsKey(key) Then key &= "#" & n
                result.Add(key, CType(item, IMasterfileRetriever))
            Next
            Return result
        End Function

        ''' <summary>Describes the key and list columns of a master-file list; the stand-in keeps the first key field.</summary>
        Public Shared Function SetListDisplay(key1 As String, order1 As Integer, type1 As Integer, k1b As String, k1c As String, k1d As String,
                                              order2 As Integer, type2 As Integer, key2 As String, k2b As String, k2c As String,
                                              order3 As Integer, type3 As Integer, key3 As String, k3b As String, k3c As String,
                                              order4 As Integer, type4 As Integer, key4 As String, k4b As String) As Object
            Return key1
        End Function

#End Region

#Region " Security "

        ''' <summary>Fetches the security flags of product/module for the user into the cache.</summary>
        Public Shared Sub SecurityRequestForModule(product As String, moduleName As String)
            Dim values As String() = Request("SECURITY", TELTANORClass.UserName, product, moduleName)
            Dim sec As New ModuleSecurity With {.Enabled = values(0), .Access = values(1)}
            For i As Integer = 2 To values.Length - 3 Step 3
                sec.TaskEnabled(values(i)) = values(i + 1)
                sec.TaskAccess(values(i)) = values(i + 2)
            Next
            _security(product & "." & moduleName) = sec
        End Sub

        ''' <summary>Makes sure the flags of product/module are in the cache.</summary>
        Public Shared Sub SecurityRetrieveForModule(product As String, moduleName As String, p3 As Boolean, p4 As Boolean)
            If Not _security.ContainsKey(product & "." & moduleName) Then SecurityRequestForModule(product, moduleName)
        End Sub

        ''' <summary>
        ''' Access flag: with moduleLevel the module's "W"/"R", otherwise the task's "Y"/"N" (write
        ''' allowed); "" when nothing is stored.
        ''' </summary>
        Public Shared Function SecurityRetrieveAccessFlag(product As String, moduleName As String, taskName As String, Optional moduleLevel As Boolean = False) As String
            SecurityRetrieveForModule(product, moduleName, False, False)
            Dim sec As ModuleSecurity = _security(product & "." & moduleName)
            If moduleLevel Then Return sec.Access
            Dim flag As String = ""
            sec.TaskAccess.TryGetValue(taskName, flag)
            Return flag
        End Function

        ''' <summary>Enabled flag "Y"/"N" of a task (or the module itself); "" when nothing is stored.</summary>
        Public Shared Function SecurityRetrieveEnabledFlag(product As String, moduleName As String, taskName As String) As String
            SecurityRetrieveForModule(product, moduleName, False, False)
            Dim sec As ModuleSecurity = _security(product & "." & moduleName)
            If String.Equals(taskName, moduleName, StringComparison.OrdinalIgnoreCase) Then Return sec.Enabled
            Dim flag As String = ""
            sec.TaskEnabled.TryGetValue(taskName, flag)
            Return flag
        End Function

        ''' <summary>
        ''' The user-security strings of the signed-on user (WARAPC, WARAPH, APYUTX, PAYCTL, WARPYC,
        ''' WARPAY, WARPYH, CHGFY, GETEMX, WRVIEW, GUIEMPID, EMPMASK, DISTRICTS ...), keyed by name.
        ''' </summary>
        Public Shared Function GetUserSecuritySettings() As Dictionary(Of String, String)
            Dim values As String() = Request("USERSEC", TELTANORClass.UserName)
            Dim result As New Dictionary(Of String, String)
            For i As Integer = 0 To values.Length - 2 Step 2
                result(values(i)) = values(i + 1)
            Next
            Return result
        End Function

#End Region

    End Class

End Namespace
