Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Public Class ReportLauncher
  ' class for handling report launching (call back driven sequence of interactions with the server to settle job) 
  ' -----------------------------------------------
  Public Class ReportRequestResponse
    ' class for capturing report request response info 
    ' -------------------------------------------------
    Private _isOK As Boolean = False
    Private _JobNumber As String = Nothing
    Private _jobScriptLines As New System.Text.StringBuilder
    Private _errMsg As String = Nothing
    Public Sub New()
      ' By default the request is not OK and has no job number or error message.
      Me.New(False, CType(Nothing, String))
    End Sub
    Public Sub New(ByVal ok As Boolean, ByVal jobNo As String)
      Me.New(ok, jobNo, CType(Nothing, String))
    End Sub
    Public Sub New(ByVal ok As Boolean, ByVal jobNo As String, ByVal errMsg As String)
      Me.IsOK = ok
      Try
        Me.JobNumber = jobNo
      Catch ex As Exception
      End Try
      Me.ErrMsg = errMsg
    End Sub
    Public Overrides Function ToString() As String
      Dim msg As String = Nothing
      If Me.IsOK Then
        msg = "Report request processed successfully. Job No: " & Me.JobNumber
      Else
        ' A result that is not OK and has no error text, such as one left by a timeout, reports a
        ' generic failure.
        If String.IsNullOrEmpty(Me.ErrMsg) Then
          msg = "Unexpected error in processing report request"
        Else
          msg = "Report request failed. (" & ErrMsg & ")"
        End If
      End If
      Return msg
    End Function
    Public Property ErrMsg() As String
      ' error msg 
      Get
        Return Me._errMsg
      End Get
      Set(ByVal Value As String)
        Me._errMsg = Value
      End Set
    End Property
    Public Property IsOK() As Boolean
      ' returns true if request completed successfully 
      Get
        Return Me._isOK
      End Get
      Set(ByVal Value As Boolean)
        Me._isOK = Value
      End Set
    End Property
    Public Property JobNumber() As String
      ' job number (low level) 
      Get
        Return Me._JobNumber
      End Get
      Set(ByVal Value As String)
        Me._JobNumber = Value
      End Set
    End Property
    ' job script with parms 
    Public Property JobScriptInfo() As System.Text.StringBuilder
      Get
        Return Me._jobScriptLines
      End Get
      Set(ByVal Value As System.Text.StringBuilder)
        Me._jobScriptLines = Value
      End Set
    End Property
  End Class
  '
  '
  Private Shared _requestReportResult As ReportRequestResponse
  Private Shared _IsProcessing As Boolean = False
  Public Shared Function RequestReport(ByRef SearchSocket As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy, ByVal Spec As IReportRequestParms, ByVal cmd As String, ByVal opt As String, ByVal status As String) As ReportRequestResponse
    ' interactive sequence to send report to server, recover job number and continue until job script is generated 
    ' this is  a call back driven request. as a result, we are waiting for the call back to call our routine (which waits for the server response to come back)
    '---------------------------------
    Do While _IsProcessing
      System.Windows.Forms.Application.DoEvents()
    Loop
    CurrCmd = cmd
    CurrOpt = opt
    CurrStatus = status
    ' A fresh result is made for each call. If the server times out, it stays at its defaults: not
    ' OK, no job number and no error text.
    _requestReportResult = New ReportRequestResponse
    Dim SpecAsStr As String = Spec.ToString()
    ' Caching is turned off and old records are cleared so earlier replies are not mixed into this
    ' request.
    _SCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
    _SCB.ResetRecords()
    ' Handlers are attached per request. ProcessRequestReport detaches itself on "03", "04", an
    ' unknown status or an exception, and HandleTimeout detaches both.
    AddHandler _SCB.NotifyProcessCommand, AddressOf ProcessRequestReport
    AddHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
    _IsProcessing = True
    Dim SERVER_TASK_INFO As New ServerTaskInfo("GLD", "WARR", "GENERAL") ' sent to server only 
    _MySocketProxy.SendCommand(SERVER_TASK_INFO, New ServerCommandInfo(SERVER_TASK_INFO, cmd, opt, status, "Y", SpecAsStr))
    ' Pumping messages lets the socket callback run. The loop ends only when status "03" or "04"
    ' arrives, the handler throws, or the server times out.
    Do While _IsProcessing
      System.Windows.Forms.Application.DoEvents()
    Loop
    Return _requestReportResult
  End Function

  Private Shared Sub ProcessRequestReport(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)
    ' Messages for other commands or options are ignored. The status is not compared here because
    ' it drives the Select below.
    If MH.strCmd = CurrCmd And MH.strOption = CurrOpt Then
      Dim lineLen As Integer = 72
      Try
        Select Case MH.strStatus
          ' Status "01" is acknowledged without action. The handler stays attached and waits for
          ' later messages.
          Case "01"
          Case "02" ' job script lines 
            Dim arrayOfLines() As String = Nothing
            ' Script lines are cut at 72 characters unless the server data type is QDBI, which
            ' uses 128.
            If (_MySocketProxy.ServerDataType = "QDBI") Then lineLen = 128
            If strInfo IsNot Nothing Then arrayOfLines = SplitStringIntoFixedSizeStringArray(strInfo, lineLen)
            If arrayOfLines IsNot Nothing AndAlso arrayOfLines.Length >= 1 Then
              For Each line As String In arrayOfLines
                _requestReportResult.JobScriptInfo.AppendLine(line)
              Next
            End If
          Case "03"  ' batch  concluded 
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessRequestReport
            _requestReportResult.IsOK = True
            ' Reaching "03" means success. The trimmed payload is the job number, and any script
            ' lines already appended are kept.
            _requestReportResult.JobNumber = Trim(strInfo)
            _requestReportResult.ErrMsg = Nothing
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessRequestReport
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            _IsProcessing = False
          Case "04"  ' error concluded 
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessRequestReport
            ' An error replaces the whole result object, so any job script lines gathered under
            ' status "02" are dropped.
            _requestReportResult = New ReportRequestResponse(False, Nothing, Trim(strInfo))
            RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
            _IsProcessing = False
          ' This detaches the handler but leaves _IsProcessing set, so RequestReport keeps waiting
          ' until a timeout clears it.
          Case Else
            ' remove handler and keep on going  
            RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessRequestReport
        End Select
      Catch ex As Exception
        RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessRequestReport
        RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
        _IsProcessing = False
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Returns Nothing when RReq is Nothing, for the REC reports and for any unlisted name, so
  ''' callers must check the result.
  ''' </summary>
  Public Shared Function GetReportForm(ByVal sender As Object, ByVal refNode As LinkNode, ByVal RReq As ReportRequest) As VirtualReportForm
    ' allocates the proper report form for display  

    If RReq Is Nothing Then Return Nothing
    Select Case RReq.RepName
      Case "WAR303"
        Return New frmWAR303(sender, refNode, RReq)
      Case "WAR400"
        Return New frmWAR400(sender, refNode, RReq)
      Case "WAR410"
        Return New frmWAR410(sender, refNode, RReq)
      Case "WAR420"
        Return New frmWAR420(sender, refNode, RReq)
      Case "WAR500"
        Return New frmWAR500(sender, refNode, RReq)
      Case "WAR510"
        Return New frmWAR510(sender, refNode, RReq)
      Case "WAR910"
        Return New frmWAR910(sender, refNode, RReq)
      Case "WAR911"
        Return New frmWAR911(sender, refNode, RReq)
      Case "WAR920"
        Return New frmWAR920(sender, refNode, RReq)
      Case "REC100"
        Return Nothing
      Case "REC110"
        Return Nothing
      Case "REC120"
        Return Nothing
      Case Else
        Return Nothing
    End Select
  End Function
  ''' <summary>
  ''' Clears _IsProcessing so the waiting loop in RequestReport can return the unfinished result.
  ''' </summary>
  Private Shared Sub HandleTimeout(ByVal sender As Object)
    ' removes the call back handler in the event of a server timeout 
    Try
      RemoveHandler _SCB.NotifyProcessCommand, AddressOf ProcessRequestReport
    Catch ex As Exception
    End Try
    Try
      RemoveHandler _SCB.NotifyServerTimeout, AddressOf HandleTimeout
    Catch ex As Exception
    End Try
    _IsProcessing = False
  End Sub
  Private Shared _currLaunchedReportsDictionary As New Dictionary(Of ReportRequest, VirtualReportForm) ' stores currently running report to avoid loops 
  Public Shared Property CurrLaunchedReportsDictionary() As Dictionary(Of ReportRequest, VirtualReportForm)
    Get
      Return _currLaunchedReportsDictionary
    End Get
    Private Set(ByVal value As Dictionary(Of ReportRequest, VirtualReportForm))
      _currLaunchedReportsDictionary = value
    End Set
  End Property
  Private Shared _currCmd As String ' current message being processed 
  '
  Public Shared Property CurrCmd() As String
    Get
      Return _currCmd
    End Get
    Private Set(ByVal value As String)
      _currCmd = value
    End Set
  End Property
  Private Shared _currOpt As String
  Public Shared Property CurrOpt() As String
    Get
      Return _currOpt
    End Get
    Private Set(ByVal value As String)
      _currOpt = value
    End Set
  End Property
  Private Shared _currStatus As String
  Public Shared Property CurrStatus() As String
    Get
      Return _currStatus
    End Get
    Private Set(ByVal value As String)
      _currStatus = value
    End Set
  End Property
End Class
Public NotInheritable Class SystemSecurityManager
  ' ---------------------------------------------------------------------------------------- 
  ' class that handles all system security  by reading application make  
  ' ---------------------------------------------------------------------------------------- 
#Region "Singleton route management"
  ''' <summary>
  ''' Only shared members are used, so no instance is ever created.
  ''' </summary>
  Private Sub New() ' Private so that it can not be called
  End Sub
  Private Shared __Node2TaskMap As New Dictionary(Of String, String) ' maps symbolic node name to ctl program
  Private Shared __Node2EnabledMap As New Dictionary(Of String, Boolean) ' maps symbolic node name to flag 
  Private Shared __Node2WritableMap As New Dictionary(Of String, Boolean) ' maps symbolic node name to flag
#End Region

  Public Shared Sub ResolveLinkNodeSecurity(ByVal linkNodes As LinkNode())
    ' A Nothing array resolves nothing and leaves no flags set.
    If linkNodes Is Nothing Then Exit Sub ' make sure we send this tree to get resolved 
    ' system security at the module level 
    TELTANORNetBase.QSSXDSProxy.SecurityRetrieveForModule("QFINANCE", "WARRANTS", False, True)
    ' Modules and tasks take their enabled and access flags from the security cache filled above.
    ' Every other node is enabled and read-only.
    For Each ln As LinkNode In linkNodes
      If ln.IsModule() Then
        Dim mEnbl As String = TELTANORNetBase.QSSXDSProxy.SecurityRetrieveEnabledFlag("QFINANCE", "WARRANTS", Trim(ln.ModuleOrTaskName))
        Dim mAcc As String = TELTANORNetBase.QSSXDSProxy.SecurityRetrieveAccessFlag("QFINANCE", "WARRANTS", Trim(ln.ModuleOrTaskName))
        ln.Enabled = HPYesNoToBoolean(mEnbl, True)
        ln.Writable = HPYesNoToBoolean(mAcc, True)
      ElseIf ln.IsTask() Then
        Dim enbl As String = TELTANORNetBase.QSSXDSProxy.SecurityRetrieveEnabledFlag("QFINANCE", "WARRANTS", Trim(ln.ModuleOrTaskName))
        Dim acc As String = TELTANORNetBase.QSSXDSProxy.SecurityRetrieveAccessFlag("QFINANCE", "WARRANTS", Trim(ln.ModuleOrTaskName))
        ln.Enabled = HPYesNoToBoolean(enbl, True)
        ln.Writable = HPYesNoToBoolean(acc, True)
      Else
        ln.Enabled = True
        ln.Writable = False
      End If
    Next
  End Sub
  Public Shared Sub InitSystemSecurity()
    ' configurable system security initialization -------------------------------------------
    ' by callling QSSXDSProxy.SecurityRequeestForModule(module, program) at app level ensures only one call
    ' to the server for system security information 
    ' after this call, all subsequent request for security are serviced from the local cache 
    If __GlobalSecFlagResolved = False Then
      TELTANORNetBase.QSSXDSProxy.SecurityRequestForModule("QFINANCE", "WARRANTS")
      ' now make sure all system information has arrived for module and store it in cache by calling 
      TELTANORNetBase.QSSXDSProxy.SecurityRetrieveForModule("QFINANCE", "WARRANTS", False, True)
      __GlobalSecurityFlag = TELTANORNetBase.QSSXDSProxy.SecurityRetrieveAccessFlag("QFINANCE", "WARRANTS", "W", True) ' set current setting 
      ' Normalizes the flag to "R" or "W". For example, "X" becomes "W", and any value becomes "R"
      ' when GlobalWriteAccess is False.
      If TELTANORNetBase.TELTANORGlobal.GlobalWriteAccess = False Then __GlobalSecurityFlag = "R"
      If __GlobalSecurityFlag <> "R" Then __GlobalSecurityFlag = "W"
      __GlobalSecFlagResolved = True
    End If
    _isInitialized = True
  End Sub
  Private Shared _isInitialized As Boolean = False
  Public Shared ReadOnly Property IsInitialized() As Boolean
    ' true if this module has been initialized 
    Get
      Return _isInitialized
    End Get
  End Property
  ' ------------------------------------------------------------------------------------------------------------
  ' check to see if write rule are active 
  Public Shared Function IsApplicationWritable() As Boolean
    ' decides whether the application can be used in update mode 
    If (Not IsInitialized) Then Return False
    ' in case this is denied by the system 
    Return TELTANORNetBase.TELTANORGlobal.GlobalWriteAccess AndAlso (__GlobalSecurityFlag = "W")
  End Function

End Class
