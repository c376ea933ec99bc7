' Client-side requests to a warrant server, and the fixed-width records those requests send and
' receive. Each request method builds a fixed-width parameter string from a nested parameter class
' and attaches a private reply handler and HandleTimeout to the shared callback object
' EntryPoint._SCB. It then sends one or more commands under task GLD/WARR/GENERAL and spins on
' Application.DoEvents until the shared _IsProcessing flag is cleared. The reply handler matches
' its own command/option pair, detaches itself, turns status 03 or 04 and the cached Records into
' a shared result field, and clears the flag; HandleTimeout detaches everything and clears the
' flag as well. Because the flag, the callback object and the result fields are all Shared, only
' one request can be waiting at a time. The document viewers use GlobalServerCalls instead: they
' fetch a warrant document, save it under the user's temp folder and open it through the shell.
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal

''' <summary>
''' Every member of WarrantManager itself is Shared, so the class is used without an instance. The
''' nested classes supply the request strings that are sent and the records parsed from replies.
''' </summary>
Public Class WarrantManager

#Region "Private Constants"

  ''' <summary>
  ''' Two-character codes placed in, and compared with, the command, option and status fields of
  ''' server messages. The reply handlers treat status STR_03 and STR_04 as final outcomes, and the
  ''' hand-warrant handlers treat STR_05 as a progress status.
  ''' </summary>
  Private Const STR_00 As String = "00"
  Private Const STR_01 As String = "01"
  Private Const STR_02 As String = "02"
  Private Const STR_03 As String = "03"
  Private Const STR_05 As String = "05"
  Private Const STR_07 As String = "07"
  Private Const STR_10 As String = "10"

#End Region

#Region "Private Members"

  ''' <summary>
  ''' Used like the codes above: as option 04 for the address lookup and the delete, as command 04
  ''' for the PAY requests, and as the failure status in the reply handlers.
  ''' </summary>
  Private Const STR_04 As String = "04"
  ''' <summary>
  ''' These command/option pairs hold "06" and "00", the same values that VoidWarrant and
  ''' VerifyWarrant write as literals and that their handlers compare against.
  ''' </summary>
  Private Const WRVOID_CMD As String = "06"
  Private Const WRVOID_OPT As String = "00"
  Private Const WRFIND_CMD As String = "06"
  Private Const WRFIND_OPT As String = "00"
  Private Const WRGETIMAGE_CMD As String = "06"
  Private Const WRGETIMAGE_OPT As String = "00"
  ''' <summary>
  ''' Busy flag shared by every request method. Each method sets it True before the send it waits
  ''' on, then spins until a reply handler's Finally or HandleTimeout sets it False. Only
  ''' GetWarrantExists, InitializeWarrants and GetWARPYHUpdate refuse to start while it is True; the
  ''' other methods start anyway and reuse the one callback object.
  ''' </summary>
  Private Shared _IsProcessing As Boolean

  ''' <summary>
  ''' Written by both ProcessSearchWarrants and ProcessSearchHANDWarrants, so a search of either
  ''' kind replaces the other's last result.
  ''' </summary>
  Private Shared _searchWarrantsResult As WarrantRecords
  Private Shared _searchWarrantsBySSNResult As WarrantRecords
  ''' <summary>
  ''' Besides reporting success, this flag tells ProcessAddHANDWarrant which stage a reply belongs
  ''' to. While it is False, a reply is credited to the warrant; once it is True, replies are
  ''' credited to the accounts.
  ''' </summary>
  Friend Shared _AddWarrantsResult As Boolean
  ''' <summary>
  ''' Holds strInfo exactly as received, untrimmed, unlike the failure messages stored by the other
  ''' handlers.
  ''' </summary>
  Friend Shared _AddWarrantsFailedReason As String
  Friend Shared _AddWarrantAccountsResult As Boolean
  Friend Shared _AddWarrantAccountsFailedReason As String
  ''' <summary>
  ''' Each result field below is cleared just before its request is sent. A Nothing after the wait
  ''' therefore means no reply set it: a no-record status, a timeout, an unmatched status, or an
  ''' exception swallowed in the handler.
  ''' </summary>
  Private Shared _getAPYAccountsResult As APYAccountsRecords
  Private Shared _getPAYAccountsResult As PAYAccountsRecords
  Private Shared _getD_WARRANT_ADDRResult As D_WARRANT_ADDRRecord
  ''' <summary>
  ''' The cancel, delete, void and verify responses are created for both status 03 and status 04.
  ''' For these, Nothing after the wait can only come from a timeout, another status, or a swallowed
  ''' exception.
  ''' </summary>
  Private Shared _CancelWarrantResult As CancelWarrantResponse
  Private Shared _CancelPAYWarrantResult As CancelPAYWarrantResponse
  Private Shared _DeleteWarrantResult As DeleteWarrantResponse
  Private Shared _VoidWarrantResult As VoidWarrantResponse
  Private Shared _VerifyWarrantResult As VerifyWarrantResponse
  Private Shared _WarrantOnlineImageExists As Boolean
  Private Shared _WarrantOnlineImagesResult() As Object
  Private Shared _WarrantExistsResult As Boolean

  ''' <summary>
  ''' InitializeWarrants sets this to a new InitWarr, whose Valid is False, before sending. A
  ''' timeout therefore returns that empty object instead of Nothing.
  ''' </summary>
  Private Shared _GetInitWarrResult As InitWarr
  ''' <summary>
  ''' Public so callers can read why the last InitializeWarrants reply could not be processed. It is
  ''' cleared at the start of each call and set only from a caught exception.
  ''' </summary>
  Public Shared _GetInitWarrResultErrorMsg As String
  ''' <summary>
  ''' Returned by GetWARPYHUpdate after each send it waits on. The computed amounts below are copied
  ''' back to the caller only while this is True.
  ''' </summary>
  Private Shared _GetWARPYHUpdateResult As Boolean
  ''' <summary>
  ''' Set to the trimmed server text on a status 04 reply, and cleared on a status 03 reply or at
  ''' the start of a call.
  ''' </summary>
  Public Shared _GetWARPYHUpdateResultErrorMsg As String
  ''' <summary>
  ''' Parsed from the first cached record of a status 03 reply to GetWARPYHUpdate.
  ''' </summary>
  Private Shared _GetWARPYHUdateComputedAmounts As WARPYHComputedAmounts

#End Region

#Region "Warrant Functions"

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' CancelWarrant
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function CancelWarrant(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As CancelWarrantParms) As CancelWarrantResponse

    ' Get sent parms
    Dim sendparms As String = parms.ToString()

    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    ' The callback object is prepared before anything is sent, because the reply handler reads
    ' EntryPoint._SCB.Records once the reply arrives. The same three steps open every request
    ' method here.
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    ' Setup the parms

    Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    ' The parameter record goes out with third code 01 before the handlers are attached and before
    ' _IsProcessing is set. Only replies delivered after the AddHandler lines below can end the
    ' call. The second send, code 03 with no data, follows once the flag is set.
    SearchSocket.SendCommand(SendingTaskInfo, New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_02, STR_02, STR_01, "N", sendparms))

    ' No RemoveHandler comes before this AddHandler. A ProcessCancelWarrant still attached from an
    ' earlier call would be attached a second time and would run twice for one reply.
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessCancelWarrant
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Setup the processing flag
    _IsProcessing = True

    ' Clear the existing result
    _CancelWarrantResult = Nothing

    ' Send the command
    SearchSocket.SendCommand(SendingTaskInfo, New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_02, STR_02, STR_03, "N", ""))

    ' Delay for result
    While _IsProcessing
      ' DoEvents keeps window messages flowing during the wait. The loop ends only when
      ' ProcessCancelWarrant or HandleTimeout clears _IsProcessing, so if neither runs, the call
      ' does not return.
      Application.DoEvents()
    End While

    ' Test for warrant being cancelled.
    Return _CancelWarrantResult

  End Function

  ''' <summary>
  ''' Reply handler for CancelWarrant. It ignores every message except command 02 / option 02, so
  ''' unrelated traffic on the shared callback object leaves the wait running.
  ''' </summary>
  Private Shared Sub ProcessCancelWarrant(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim records() As String

    ' Only deal with these commands
    If (MH.strCmd = STR_02 And MH.strOption = STR_02) Then
      ' The handler detaches itself and HandleTimeout as its first step, so it acts on only one
      ' matching reply per call.
      Try
        ' Stop handling these commands
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessCancelWarrant
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' Process the Received data
        Select Case MH.strStatus
          ' Status 03 yields a success response with no message. Status 04 yields a failure whose
          ' message is strInfo with leading and trailing spaces removed.
          Case STR_03 ' cancel succeeded
            _CancelWarrantResult = New CancelWarrantResponse(True, Nothing)
            _IsProcessing = False
          Case STR_04 ' cancel failed
            _CancelWarrantResult = New CancelWarrantResponse(False, Trim(strInfo))
            _IsProcessing = False
        End Select
      Catch ex As Exception
        ' just ignore failures.
      Finally
        ' The flag is cleared for every reply with this command and option, including statuses the
        ' Select ignores. Such a reply returns Nothing to CancelWarrant.
        _IsProcessing = False
      End Try
    End If
  End Sub

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' CancelPAYWarrant
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function CancelPAYWarrant(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As CancelPAYWarrantParms) As CancelPAYWarrantResponse

    ' Get sent parms
    Dim sendparms As String = parms.AsString()

    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    ' Same preparation as in CancelWarrant, ahead of the single send below.
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    ' Removing before adding keeps exactly one subscription even if an earlier call left this
    ' handler attached. RemoveHandler does nothing when the handler is not attached.
    RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessCancelPAYWarrant
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessCancelPAYWarrant
    RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Setup the processing flag
    _IsProcessing = True

    ' Clear the existing result
    _CancelPAYWarrantResult = Nothing

    Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    ' Command 04, option 02, third code 00, carrying in one send the 70-character record built by
    ' CancelPAYWarrantParms.AsString. The handler filters on the same 04/02 pair.
    SearchSocket.SendCommand(SendingTaskInfo, New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_04, STR_02, STR_00, "N", sendparms))

    ' Delay for result
    While _IsProcessing
      ' Waits as in CancelWarrant; ProcessCancelPAYWarrant or HandleTimeout ends the wait.
      Application.DoEvents()
    End While

    ' Test for warrant being cancelled.
    Return _CancelPAYWarrantResult

  End Function

  ''' <summary>
  ''' Reply handler for CancelPAYWarrant, matching only command 04 / option 02.
  ''' </summary>
  Private Shared Sub ProcessCancelPAYWarrant(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim records() As String

    ' Only deal with these commands
    If (MH.strCmd = STR_04 And MH.strOption = STR_02) Then
      Try
        ' Stop handling these commands
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessCancelPAYWarrant
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' Process the Received data
        Select Case MH.strStatus
          Case STR_03 ' cancel succeeded
            ' On success the cached records are read as well as strInfo. A Nothing array makes
            ' records(0) throw; the exception is swallowed and the result stays Nothing.
            records = EntryPoint._SCB.Records
            Dim msg As String = ""
            ' The success message joins the trimmed server text and the trimmed first record on
            ' two lines. For example, info "DONE  " with record " REF 12" gives "DONE", a new
            ' line, then "REF 12". Without a first record, the message is the server text alone.
            If (Not (records(0) Is Nothing)) Then
              msg = Trim(strInfo) + vbNewLine + Trim(records(0))
            Else
              msg = Trim(strInfo)
            End If
            _CancelPAYWarrantResult = New CancelPAYWarrantResponse(True, msg)
            _IsProcessing = False
          Case STR_04 ' cancel failed
            _CancelPAYWarrantResult = New CancelPAYWarrantResponse(False, Trim(strInfo))
            _IsProcessing = False
        End Select
      Catch ex As Exception
        ' just ignore failures.
      Finally
        ' Cleared for any status of this pair, as in the other handlers, so an unexpected status
        ' returns Nothing.
        _IsProcessing = False
      End Try
    End If
  End Sub

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' GetD_WARRANT_ADDR
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function GetD_WARRANT_ADDR(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As D_WARRANT_ADDRESSSearchParms) As D_WARRANT_ADDRRecord

    ' Get sent parms
    Dim sendparms As String = parms.ToString()

    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    ' Attached without a prior RemoveHandler, as in CancelWarrant.
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetD_WARRANT_ADDR
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Setup the processing flag
    _IsProcessing = True

    ' Clear the existing result
    _getD_WARRANT_ADDRResult = Nothing

    ' Send the command
    Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    ' Command 10, option 04, sending the district, year and eight-character warrant number from
    ' D_WARRANT_ADDRESSSearchParms. The handler filters on the same 10/04 pair.
    SearchSocket.SendCommand(SendingTaskInfo, New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_10, STR_04, STR_00, "N", sendparms))

    ' Delay for result
    While _IsProcessing
      ' After the wait the result is one address record. It is Nothing when the status was 04, the
      ' reply was empty, or the call timed out.
      Application.DoEvents()
    End While

    ' Return the result
    Return _getD_WARRANT_ADDRResult

  End Function

  ''' <summary>
  ''' Reply handler for GetD_WARRANT_ADDR. It splits the cached reply into pieces of
  ''' D_WARRANT_ADDRRecord.SIZE characters and keeps only the first.
  ''' </summary>
  Private Shared Sub ProcessGetD_WARRANT_ADDR(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim records() As String
    Dim xCount As Integer
    Dim recs() As String
    Dim xRec() As D_WARRANT_ADDRRecord

    ' Only deal with these commands
    If (MH.strCmd = STR_10 And MH.strOption = STR_04) Then
      Try
        ' Stop handling these commands
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetD_WARRANT_ADDR
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' Process the Received data
        Select Case MH.strStatus
          Case STR_03 ' record was found
            records = EntryPoint._SCB.Records
            ' Unlike the other search handlers, this one also tests for a Nothing array. Either
            ' case returns with the result still Nothing, and the Finally still runs.
            If records Is Nothing OrElse records(LBound(records)) Is Nothing Then
              _IsProcessing = False
              Return
            End If
            xCount = records.Length
            ' Split the records apart
            recs = modGlobal.SplitRecords(records, D_WARRANT_ADDRRecord.SIZE)
            ' Every piece is parsed, but only the first is used. If the split yields no pieces,
            ' xRec stays Nothing, xRec(0) throws, and the swallowed exception leaves the result
            ' Nothing.
            xRec = Nothing
            ' Build the result
            For i As Integer = 0 To recs.Length - 1
              ReDim Preserve xRec(i)
              ' Parse the record and add to result array.
              xRec(i) = D_WARRANT_ADDRRecord.Parse(recs(i))
            Next
            ' Return the record
            _getD_WARRANT_ADDRResult = New D_WARRANT_ADDRRecord()
            ' A new record receives the first parsed Value, so the result object is separate from
            ' the parsed array element even though it carries the same Value.
            _getD_WARRANT_ADDRResult.Value = xRec(0).Value
            ' Finished processing
            _IsProcessing = False
          ' Status 04, no address, leaves the result Nothing.
          Case STR_04 ' no record found
            _IsProcessing = False
        End Select
      Catch ex As Exception
        ' just ignore failures.
      Finally
        _IsProcessing = False
      End Try
    End If
  End Sub

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' DeleteWarrant
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function DeleteWarrant(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As DeleteHandWarrantParms) As DeleteWarrantResponse

    ' Get sent parms
    Dim sendparms As String = parms.AsString()

    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    ' Remove/Add pairs keep one subscription each for the reply handler and HandleTimeout.
    RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessDeleteWarrant
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessDeleteWarrant
    RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Setup the processing flag
    _IsProcessing = True

    ' Clear the existing result
    _DeleteWarrantResult = Nothing

    ' Send the command
    Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    ' Command 03, option 04, third code 00, with the warrant number (8), district (3) and year (4)
    ' from DeleteHandWarrantParms.AsString.
    Dim SendingCommandInfo As New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_03, STR_04, STR_00, "N", sendparms)
    SearchSocket.SendCommand(SendingTaskInfo, SendingCommandInfo)

    ' Delay for result
    While _IsProcessing
      ' Waits for ProcessDeleteWarrant or HandleTimeout.
      Application.DoEvents()
    End While

    ' Test for warrant being deleted
    Return _DeleteWarrantResult
  End Function

  ''' <summary>
  ''' Reply handler for DeleteWarrant, matching command 03 / option 04.
  ''' </summary>
  Private Shared Sub ProcessDeleteWarrant(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim records() As String

    ' Only deal with these commands
    If (MH.strCmd = STR_03 And MH.strOption = STR_04) Then
      Try
        ' Stop handling these commands
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessDeleteWarrant
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' Process the Received data
        Select Case MH.strStatus
          ' Status 03 means deleted, with no message. Status 04 keeps the trimmed server text,
          ' which DeleteWarrantResponse.ToString appends after its failure prefix.
          Case STR_03 ' delete succeeded
            _DeleteWarrantResult = New DeleteWarrantResponse(True, Nothing)
            _IsProcessing = False
          Case STR_04 ' delete failed
            _DeleteWarrantResult = New DeleteWarrantResponse(False, Trim(strInfo))
            _IsProcessing = False
        End Select
      Catch ex As Exception
        ' just ignore failures.
      Finally
        ' Any reply of this pair ends the wait, even with a status the Select does not handle.
        _IsProcessing = False
      End Try
    End If
  End Sub

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' GetAPYAccounts
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function GetAPYAccounts(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As APYAccountsSearchParms) As APYAccountsRecords

    ' Get sent parms
    Dim sendparms As String = parms.ToString()

    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    ' Attached without a prior RemoveHandler, as in CancelWarrant.
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetAPYAccounts
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Setup the processing flag
    _IsProcessing = True

    ' Clear the existing result
    _getAPYAccountsResult = Nothing

    ' Send the command
    Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    ' Command 02, option 01, third code 00. The 115-character request is district, year,
    ' eight-character warrant number and 100 spaces, from APYAccountsSearchParms.
    SearchSocket.SendCommand(SendingTaskInfo, New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_02, STR_01, STR_00, "N", sendparms))

    ' Delay for result
    While _IsProcessing
      ' Returns an APYAccountsRecords holder, or Nothing for status 04, an empty reply or a
      ' timeout.
      Application.DoEvents()
    End While

    ' Return the result
    Return _getAPYAccountsResult

  End Function

  ''' <summary>
  ''' Reply handler for GetAPYAccounts. It splits the cached reply into APYAccountsRecord.SIZE
  ''' pieces, reverses their order and parses each one into the result array.
  ''' </summary>
  Private Shared Sub ProcessGetAPYAccounts(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim records() As String
    Dim xCount As Integer
    Dim recs() As String
    Dim xRec() As APYAccountsRecord

    ' Only deal with these commands
    If (MH.strCmd = STR_02 And MH.strOption = STR_01) Then
      Try
        ' Stop handling these commands
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetAPYAccounts
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' Process the Received data
        Select Case MH.strStatus
          Case STR_03 ' record was found
            records = EntryPoint._SCB.Records
            ' Only the first element is tested. A Nothing array makes this test itself throw, and
            ' the Catch and Finally turn that into a Nothing result.
            If records(LBound(records)) Is Nothing Then
              _IsProcessing = False
              Return
            End If
            xCount = records.Length
            ' Split the records apart
            recs = modGlobal.SplitRecords(records, APYAccountsRecord.SIZE)
            ' xRec grows by one slot per record through ReDim Preserve. An empty split leaves it
            ' Nothing, so the result then holds APYAccounts = Nothing rather than an empty array.
            xRec = Nothing
            ' Reverse to put oldest first
            Array.Reverse(recs)
            ' Build the result
            For i As Integer = 0 To recs.Length - 1
              ReDim Preserve xRec(i)
              ' Parse the record and add to result array.
              xRec(i) = APYAccountsRecord.Parse(recs(i))
            Next
            ' Return full set of records
            _getAPYAccountsResult = New APYAccountsRecords()
            ' The stored order is the reverse of the split order; for example, pieces A, B, C are
            ' stored as C, B, A.
            _getAPYAccountsResult.APYAccounts = xRec
            ' Finished processing
            _IsProcessing = False
          ' Status 04 returns Nothing rather than an empty record set.
          Case STR_04 ' no record found
            _IsProcessing = False
        End Select
      Catch ex As Exception
        ' just ignore failures.
      Finally
        _IsProcessing = False
      End Try
    End If
  End Sub

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' GetPAYAccounts
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function GetPAYAccounts(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As PAYAccountsSearchParms) As PAYAccountsRecords

    ' Get sent parms
    Dim sendparms As String = parms.ToString()

    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    ' Attached without a prior RemoveHandler, as in CancelWarrant.
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetPAYAccounts
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Setup the processing flag
    _IsProcessing = True

    ' Clear the existing result
    _getPAYAccountsResult = Nothing

    ' Send the command
    Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    ' Command 04, option 01, using the same 115-character layout as the APY request, built by
    ' PAYAccountsSearchParms.
    SearchSocket.SendCommand(SendingTaskInfo, New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_04, STR_01, STR_00, "N", sendparms))

    ' Delay for result
    While _IsProcessing
      Application.DoEvents()
    End While

    ' Return the result
    Return _getPAYAccountsResult

  End Function

  ''' <summary>
  ''' Reply handler for GetPAYAccounts. Unlike the APY handler, it keeps the records in split order.
  ''' </summary>
  Private Shared Sub ProcessGetPAYAccounts(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim records() As String
    Dim xCount As Integer
    Dim recs() As String
    Dim xRec() As PAYAccountsRecord

    ' Only deal with these commands
    If (MH.strCmd = STR_04 And MH.strOption = STR_01) Then
      Try
        ' Stop handling these commands
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetPAYAccounts
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' Process the Received data
        Select Case MH.strStatus
          Case STR_03 ' record was found
            records = EntryPoint._SCB.Records
            ' As in the APY handler, a Nothing array throws here and ends with a Nothing result.
            If records(LBound(records)) Is Nothing Then
              _IsProcessing = False
              Return
            End If
            xCount = records.Length
            ' Split the records apart
            recs = modGlobal.SplitRecords(records, PAYAccountsRecord.SIZE)
            xRec = Nothing
            ' Sized once to the piece count instead of growing per record. With zero pieces the
            ' upper bound is -1, which gives an empty array, so PAYAccounts becomes empty rather
            ' than Nothing.
            ReDim Preserve xRec(recs.Length - 1)
            ' Build the result
            For i As Integer = 0 To recs.Length - 1
              ' Parse the record and add to result array.
              xRec(i) = PAYAccountsRecord.Parse(recs(i))
            Next
            ' Return full set of records
            _getPAYAccountsResult = New PAYAccountsRecords()
            _getPAYAccountsResult.PAYAccounts = xRec
            ' Finished processing.
            _IsProcessing = False
          Case STR_04 ' no record found
            _IsProcessing = False
        End Select
      Catch ex As Exception
        ' just ignore failures.
      Finally
        _IsProcessing = False
      End Try
    End If
  End Sub

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' SearchWarrants
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function SearchWarrants(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As WarrantSearchParms) As WarrantRecords

    ' Get sent parms
    Dim sendparms As String = parms.ToString()

    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    ' Each handler is removed and then added, so a repeated search keeps one subscription per
    ' handler.
    RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSearchWarrants
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSearchWarrants
    ' ProcessSearchProgress shows progress reports in the main form's status area while the search
    ' runs. The reply handler and HandleTimeout detach it again.
    RemoveHandler EntryPoint._SCB.NotifyProgress, AddressOf ProcessSearchProgress
    AddHandler EntryPoint._SCB.NotifyProgress, AddressOf ProcessSearchProgress
    RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Setup the processing flag
    _IsProcessing = True

    ' Clear the existing result
    _searchWarrantsResult = Nothing

    ' Send the command
    Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    ' Command 10, option 03, third code 00. The parameter string comes from
    ' WarrantSearchParms.toString, whose length depends on whether the SSN/employee fields are
    ' included.
    Dim SendingCommandInfo As New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_10, STR_03, STR_00, "N", sendparms)
    ' Only the two warrant searches set DatabaseName, naming GLDSYS on the command.
    SendingCommandInfo.DatabaseName = "GLDSYS"
    SearchSocket.SendCommand(SendingTaskInfo, SendingCommandInfo)

    ' Delay for result
    While _IsProcessing
      ' Waits for ProcessSearchWarrants or HandleTimeout.
      Application.DoEvents()
    End While

    ' Return the result
    Return _searchWarrantsResult

  End Function

  ''' <summary>
  ''' Reply handler for SearchWarrants. It splits the reply by WarrantRecord.SIZE and parses every
  ''' piece with WarrantRecord.Parse.
  ''' </summary>
  Private Shared Sub ProcessSearchWarrants(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim records() As String
    Dim xCount As Integer
    Dim recs() As String
    Dim xRec() As WarrantRecord

    ' Only deal with these commands
    If (MH.strCmd = STR_10 And MH.strOption = STR_03) Then
      Try
        ' Stop handling these commands
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSearchWarrants
        ' The progress handler is detached together with the reply handler, so status text stops
        ' updating once the reply arrives.
        RemoveHandler EntryPoint._SCB.NotifyProgress, AddressOf ProcessSearchProgress
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' Process the Received data
        Select Case MH.strStatus
          Case STR_03 ' record was found
            records = EntryPoint._SCB.Records
            ' As in the account handlers, a Nothing array throws here and ends with a Nothing
            ' result.
            If records(LBound(records)) Is Nothing Then
              _IsProcessing = False
              Return
            End If
            xCount = records.Length
            ' Split the records apart
            recs = modGlobal.SplitRecords(records, WarrantRecord.SIZE)
            xRec = Nothing
            ' When the pieces are exactly WarrantRecord.SIZE long, WarrantRecord.Parse finds no
            ' trailing period-end date or pending flags and leaves Comment empty.
            For i As Integer = 0 To recs.Length - 1
              ReDim Preserve xRec(i)
              ' Parse the record and add to result array.
              xRec(i) = WarrantRecord.Parse(recs(i))
            Next
            ' Return full set of records
            _searchWarrantsResult = New WarrantRecords()
            ' An empty split leaves Warrants Nothing inside a non-Nothing result object.
            _searchWarrantsResult.Warrants = xRec
            ' Finished processing
            _IsProcessing = False
          Case STR_04 ' no record found
            _IsProcessing = False
        End Select
      Catch ex As Exception
        ' just ignore failures.
      Finally
        _IsProcessing = False
      End Try
    End If
  End Sub

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' SearchWarrantsBySSN
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function SearchWarrantsBySSN(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As WarrantSearchParms) As WarrantRecords

    ' Get sent parms
    Dim sendparms As String = parms.ToString()

    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    ' Same remove-then-add pattern as SearchWarrants, for the reply, progress and timeout
    ' handlers.
    RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSearchWarrantsBySSN
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSearchWarrantsBySSN
    RemoveHandler EntryPoint._SCB.NotifyProgress, AddressOf ProcessSearchProgress
    AddHandler EntryPoint._SCB.NotifyProgress, AddressOf ProcessSearchProgress
    RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Setup the processing flag
    _IsProcessing = True

    ' Clear the existing result
    _searchWarrantsBySSNResult = Nothing

    ' Send the command
    Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    ' Same request as SearchWarrants but with option 07 and the same WarrantSearchParms. The
    ' result goes to its own field, so it does not overwrite SearchWarrants' result.
    Dim SendingCommandInfo As New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_10, STR_07, STR_00, "N", sendparms)
    SendingCommandInfo.DatabaseName = "GLDSYS"
    SearchSocket.SendCommand(SendingTaskInfo, SendingCommandInfo)

    ' Delay for result
    While _IsProcessing
      Application.DoEvents()
    End While

    ' Return the result
    Return _searchWarrantsBySSNResult

  End Function

  ''' <summary>
  ''' Reply handler for SearchWarrantsBySSN, matching command 10 / option 07.
  ''' </summary>
  Private Shared Sub ProcessSearchWarrantsBySSN(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim records() As String
    Dim xCount As Integer
    Dim recs() As String
    Dim xRec() As WarrantRecord

    ' Only deal with these commands
    If (MH.strCmd = STR_10 And MH.strOption = STR_07) Then
      Try
        ' Stop handling these commands
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSearchWarrantsBySSN
        RemoveHandler EntryPoint._SCB.NotifyProgress, AddressOf ProcessSearchProgress
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' Process the Received data
        Select Case MH.strStatus
          Case STR_03 ' record was found
            records = EntryPoint._SCB.Records
            If records(LBound(records)) Is Nothing Then
              _IsProcessing = False
              Return
            End If
            xCount = records.Length
            ' The split width comes from the reply header's strRec_Size rather than
            ' WarrantRecord.SIZE. A non-numeric value makes CInt throw; the exception is swallowed
            ' and the result stays Nothing. When the width exceeds WarrantRecord.SIZE by at least
            ' 10, Parse also reads the period-end date and the pending flags from the extra
            ' characters.
            Dim recSize As Integer = CInt(MH.strRec_Size)
            ' Split the records apart
            recs = modGlobal.SplitRecords(records, recSize)
            xRec = Nothing
            For i As Integer = 0 To recs.Length - 1
              ReDim Preserve xRec(i)
              ' Parse the record and add to result array.
              xRec(i) = WarrantRecord.Parse(recs(i))
            Next
            ' Return full set of records
            _searchWarrantsBySSNResult = New WarrantRecords()
            _searchWarrantsBySSNResult.Warrants = xRec
            ' Finished processing
            _IsProcessing = False
          Case STR_04 ' no record found
            _IsProcessing = False
        End Select
      Catch ex As Exception
        ' just ignore failures.
      Finally
        _IsProcessing = False
      End Try
    End If
  End Sub

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' SearchHANDWarrants
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function SearchHANDWarrants(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As HANDWarrantSearchParms) As WarrantRecords

    ' Get sent parms
    Dim sendparms As String = parms.ToString()

    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    ' The three handlers are attached with no RemoveHandler first, so a handler left over from an
    ' earlier call would be attached twice.
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSearchHANDWarrants
    AddHandler EntryPoint._SCB.NotifyProgress, AddressOf ProcessSearchProgress
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Setup the processing flag
    _IsProcessing = True

    ' Clear the existing result
    _searchWarrantsResult = Nothing

    ' Send the command
    Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    ' Command 03, option 05, with the request string from HANDWarrantSearchParms. The result
    ' shares _searchWarrantsResult with SearchWarrants.
    SearchSocket.SendCommand(SendingTaskInfo, New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_03, STR_05, STR_00, "N", sendparms))

    ' Delay for result
    While _IsProcessing
      ' Ends only on a final 03 or 04 reply, or on a timeout; progress replies do not end it.
      Application.DoEvents()
    End While

    ' Return the result
    Return _searchWarrantsResult

  End Function

  ''' <summary>
  ''' Reply handler for SearchHANDWarrants. Unlike the other search handlers, it stays attached
  ''' through status 05 progress replies.
  ''' </summary>
  Private Shared Sub ProcessSearchHANDWarrants(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim records() As String
    Dim xCount As Integer
    Dim recs() As String
    Dim xRec() As WarrantRecord


    ' Only deal with these commands
    If (MH.strCmd = STR_03 And MH.strOption = STR_05) Then
      Try
        ' Handlers are detached only on the final statuses 03 and 04. A 05 reply leaves all three
        ' attached for the replies still to come.
        If (MH.strStatus = STR_03 Or MH.strStatus = STR_04) Then
          ' Stop handling these commands
          RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSearchHANDWarrants
          RemoveHandler EntryPoint._SCB.NotifyProgress, AddressOf ProcessSearchProgress
          RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        End If
        ' Process the Received data
        xRec = Nothing
        ' xRec was reset just above, so each reply starts with no parsed records.
        Select Case MH.strStatus
          Case STR_03 ' record was found
            records = EntryPoint._SCB.Records
            ' Returning here still runs the Finally, and because the status is 03 the flag is
            ' cleared there as well.
            If records(LBound(records)) Is Nothing Then
              _IsProcessing = False
              Return
            End If
            xCount = records.Length
            ' Split the records apart
            recs = modGlobal.SplitRecords(records, WarrantRecord.SIZE)
            For i As Integer = 0 To recs.Length - 1
              ReDim Preserve xRec(i)
              ' Parse the record and add to result array.
              xRec(i) = WarrantRecord.Parse(recs(i))
            Next
            ' Return full set of records
            _searchWarrantsResult = New WarrantRecords()
            _searchWarrantsResult.Warrants = xRec
            ' Finished processing
            _IsProcessing = False
          Case STR_04 ' no record found
            _IsProcessing = False
          ' Status 05 takes no action here.
          Case STR_05 ' record progress message
        End Select
      Catch ex As Exception
        ' just ignore failures.
      Finally
        ' Clearing the flag only on a final status is what lets a 05 reply pass without ending the
        ' wait. An exception raised while handling a 05 reply also leaves the wait running.
        If (MH.strStatus = STR_03 Or MH.strStatus = STR_04) Then
          _IsProcessing = False
        End If
      End Try
    End If
  End Sub

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' AddHANDWarrant
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function AddHANDWarrant(ByRef SearchSocket As TELTANORSocketProxy _
                                        , ByVal wr As WarrantRecord _
                                        , ByVal accts() As AddHandWarrantAccount _
                                        , ByVal waraddr As AddHANDWarrantAddressRecord) As Boolean

    ' Adds a hand warrant in three stages on command 03 / option 02. First the warrant record goes
    ' out with third code 01, then the account lines in one or two batches with code 02, then an
    ' empty closing message with code 03. The method waits after the warrant send and again after
    ' the closing send, and returns True only if both result flags were set by status 03 replies.
    Dim sendparms As String
    ' wr.Value is serialized in the data type reported by the shared socket proxy, the same
    ' conversion GetWARPYHUpdate uses for its warrant record.
    Dim wrint As String = wr.Value.AsString(EntryPoint._MySocketProxy.ServerDataType)
    ' Pads the warrant text to 200 characters so the address number sits at a fixed position. For
    ' example, a 180-character warrant gets 20 spaces, and the 2-character address number brings
    ' the total to 202. A warrant longer than 200 characters gives Space a negative count, which
    ' raises an error.
    Dim wrintspaces As String = Space(200 - wrint.Length)
    ' Only the zero-filled two-character VendorAddressNo goes to the server; the name and address
    ' fields of waraddr are not sent.
    Dim wraddrint As String = waraddr.VendorAddressNo
    sendparms = wrint + wrintspaces + wraddrint

    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    ' Remove/Add pairs for all three handlers keep one subscription each.
    RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAddHANDWarrant
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAddHANDWarrant

    RemoveHandler EntryPoint._SCB.NotifyProgress, AddressOf ProcessSearchProgress
    AddHandler EntryPoint._SCB.NotifyProgress, AddressOf ProcessSearchProgress

    RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Setup the processing flag
    _IsProcessing = True

    ' Setup the processing flags
    _AddWarrantsResult = False
    ' Both stage flags and reasons are reset, because ProcessAddHANDWarrant decides which stage a
    ' reply belongs to by whether _AddWarrantsResult is still False.
    _AddWarrantsFailedReason = ""
    _AddWarrantAccountsResult = False
    _AddWarrantAccountsFailedReason = ""

    ' One task object is reused for every send in this call.
    Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")

    ' Send the warrant
    SearchSocket.SendCommand(SendingTaskInfo, New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_03, STR_02, STR_01, "N", sendparms))

    ' Delay for result
    While _IsProcessing
      ' First wait; it ends on the warrant-stage reply or on a timeout.
      Application.DoEvents()
    End While

    ' A failed or timed-out warrant stage returns False here, with any failure text left in
    ' _AddWarrantsFailedReason. No accounts are sent in that case.
    If _AddWarrantsResult = False Then
      AddHANDWarrant = False
      Exit Function
    End If

    ' Handle the account results
    RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAddHANDWarrant
    ' The handlers detached themselves on the warrant reply and are attached again for the account
    ' stage. Because ProcessAddHANDWarrant detaches on its first matching reply, only one reply
    ' after this point can set _AddWarrantAccountsResult.
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAddHANDWarrant

    RemoveHandler EntryPoint._SCB.NotifyProgress, AddressOf ProcessSearchProgress
    AddHandler EntryPoint._SCB.NotifyProgress, AddressOf ProcessSearchProgress

    RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Set processing flag
    _IsProcessing = True

    ' This section sends all accounts at once if possible.  If that is more 
    ' accounts than what comfortably fits into about 8000 bytes, we make it 
    ' two sends.
    Dim max_accts As Integer = Convert.ToInt32(Math.Floor(CDec(8000.0 / WarrantManager.AddHandWarrantAccount.Size)))
    Dim ctsendstring As New System.Text.StringBuilder()
    Dim acct_ct As Integer
    Dim i As Integer
    ' accts must not be Nothing, since its Length is read directly. With more than 68 accounts,
    ' the first 68 go in this batch. With 68 or fewer, all go in this batch and the loop leaves i
    ' equal to accts.Length. An empty array sends an empty string with NumberOfRecords "0".
    If accts.Length > max_accts Then
      For i = 0 To max_accts - 1
        ctsendstring.Append(accts(i).AsString())
        acct_ct += 1
      Next
      sendparms = ctsendstring.ToString()
    Else
      ' We know max_accts>=accts.Length, so build and send all accts at once.
      For i = 0 To accts.Length - 1
        ctsendstring.Append(accts(i).AsString())
        acct_ct += 1
      Next
      sendparms = ctsendstring.ToString()
    End If
    ' RecordSize is 117 and NumberOfRecords is the batch count, matching how sendparms was built
    ' from fixed-size account strings. No wait follows this send.
    SearchSocket.SendCommand(SendingTaskInfo _
                              , New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo _
                                                                        , STR_03 _
                                                                        , STR_02 _
                                                                        , STR_02 _
                                                                        , "N" _
                                                                        , sendparms) _
                                                                        With {.RecordSize = WarrantManager.AddHandWarrantAccount.Size.ToString() _
                                                                            , .NumberOfRecords = acct_ct.ToString()})

    ' Set processing flag
    _IsProcessing = True

    ' i equals max_accts after a full first batch, and a second batch takes every remaining
    ' account. After the Else branch i equals accts.Length, so no second batch goes out.
    If i = max_accts And i < accts.Length Then
      ' We may have more accounts to send; this happens when 
      ' we sent the maximum amount at once the last time.

      ctsendstring = New System.Text.StringBuilder()
      ' Reset the account processing flag
      _AddWarrantAccountsResult = False
      ' acct_ct restarts so that NumberOfRecords counts only this batch. This batch takes every
      ' remaining account: 100 accounts go as 68 then 32, and 200 accounts as 68 then 132.
      acct_ct = 0

      ' For i = i continues from index 68, the first account not yet sent.
      For i = i To accts.Length - 1
        ctsendstring.Append(accts(i).AsString())
        acct_ct += 1
      Next
      sendparms = ctsendstring.ToString()
      SearchSocket.SendCommand(SendingTaskInfo _
                               , New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo _
                                                       , STR_03 _
                                                       , STR_02 _
                                                       , STR_02 _
                                                       , "N" _
                                                       , sendparms) _
                                                       With {.RecordSize = WarrantManager.AddHandWarrantAccount.Size.ToString() _
                                                           , .NumberOfRecords = acct_ct.ToString()})
    End If

    ' Set processing flag
    _IsProcessing = True

    ' Send a command to end the processing
    sendparms = ""
    ' Closing message with third code 03 and no data. The wait after it is the only one covering
    ' the account stage, and the method then returns the And of both stage flags.
    SearchSocket.SendCommand(SendingTaskInfo, New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_03, STR_02, STR_03, "N", sendparms))

    ' Delay for result
    While _IsProcessing
      ' Same DoEvents wait, written with the full namespace.
      System.Windows.Forms.Application.DoEvents()
    End While

    ' Return whether we succeeded.
    AddHANDWarrant = _AddWarrantsResult And _AddWarrantAccountsResult

  End Function

  ''' <summary>
  ''' Reply handler for AddHANDWarrant, matching command 03 / option 02. Every reply with this pair
  ''' detaches the handlers and clears the flag, whatever its status.
  ''' </summary>
  Private Shared Sub ProcessAddHANDWarrant(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

    ' Only deal with these commands
    If (MH.strCmd = STR_03 And MH.strOption = STR_02) Then
      Try
        ' Stop handling these commands
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAddHANDWarrant
        RemoveHandler EntryPoint._SCB.NotifyProgress, AddressOf ProcessSearchProgress
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' Process the Received data
        Select Case MH.strStatus
          Case STR_03 ' record was added
            ' The first 03 reply marks the warrant as added; any 03 reply after that marks the
            ' accounts. For example, a warrant reply 03 sets _AddWarrantsResult, a later
            ' closing-stage reply 03 sets _AddWarrantAccountsResult, and AddHANDWarrant returns
            ' True.
            If _AddWarrantsResult = False Then
              _AddWarrantsResult = True
            Else
              _AddWarrantAccountsResult = True
            End If
          Case STR_04 ' no record added
            ' A 04 reply records strInfo as the reason for whichever stage is current, decided the
            ' same way as above.
            If _AddWarrantsResult = False Then
              _AddWarrantsFailedReason = strInfo
            Else
              _AddWarrantAccountsFailedReason = strInfo
            End If
          ' A 05 reply records nothing. The handler is already detached, though, and the Finally
          ' still clears the flag, so the reply ends the current wait.
          Case STR_05 ' record progress message
        End Select
      Catch ex As Exception
        ' just ignore failures.
      Finally
        _IsProcessing = False
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Progress handler attached by the search and add methods. It shows the report's text through
  ''' the main form's DisplayStatus, and any failure there is ignored so that progress display
  ''' cannot break a request.
  ''' </summary>
  Private Shared Sub ProcessSearchProgress(ByVal sender As Object, ByVal progress As MySocketCallBack.SearchProgressReport)
    Try
      EntryPoint._mainForm.DisplayStatus(progress.ToString())
    Catch ex As Exception
      ' just ignore failures.
    End Try
  End Sub

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' VoidWarrant
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function VoidWarrant(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As VoidWarrantParms) As VoidWarrantResponse

    ' Get sent parms
    Dim sendparms As String = parms.ToString()

    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    ' Attached without a prior RemoveHandler, as in CancelWarrant.
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessVoidWarrant
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Setup the processing flag
    _IsProcessing = True

    ' Clear the existing result
    _VoidWarrantResult = Nothing

    ' Send the command
    Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    ' Command "06", option "00", third code 00, carrying VoidWarrantParms with its trailing flag
    ' U. VerifyWarrant sends the same pair with flag V, and both handlers filter on that pair, so
    ' only one of them may be attached at a time.
    SearchSocket.SendCommand(SendingTaskInfo, New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, "06", "00", STR_00, "N", sendparms))

    ' Delay for result
    While _IsProcessing
      Application.DoEvents()
    End While

    ' Return the result
    Return _VoidWarrantResult

  End Function

  ''' <summary>
  ''' Reply handler for VoidWarrant. Status 03 means success with no message; status 04 means
  ''' failure, with the trimmed server text as the message.
  ''' </summary>
  Private Shared Sub ProcessVoidWarrant(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim records() As String

    ' Only deal with these commands
    If (MH.strCmd = "06" And MH.strOption = "00") Then
      Try
        ' Stop handling these commands
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessVoidWarrant
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' Process the Received data
        Select Case MH.strStatus
          Case STR_03 ' void succeeded
            _VoidWarrantResult = New VoidWarrantResponse(True, Nothing)
            _IsProcessing = False
          Case STR_04 ' void failed
            _VoidWarrantResult = New VoidWarrantResponse(False, Trim(strInfo))
            _IsProcessing = False
        End Select
      Catch ex As Exception
        ' just ignore failures.
      Finally
        _IsProcessing = False
      End Try
    End If
  End Sub

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' GetDoesWarrantOnlineImageExist
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Friend Shared Function DoesAPYWarrantOnlineImageExist(ByVal District As String, ByVal WarrantNo As String, ByRef DocID As String) As Boolean
    ' Asks GlobalServerCalls for the APY document list of one warrant. It returns True with the
    ' first entry's DocumentID in DocID, or False without touching DocID.
    Dim xParms As New GlobalServerCalls.WarrantAPYPDFListParms
    ' Build the command parms
    xParms.District = District
    xParms.WarrantNumber = WarrantNo
    ' A warrant number that reads back as eight zeros is rejected without a server call.
    If xParms.WarrantNumber = "00000000" Then
      Return False
    End If
    ' Call the server
    Dim zResults As GlobalServerCalls.WarrantAPYPDFList() = GlobalServerCalls.GetWarrantAPYPDFLists(EntryPoint._MySocketProxy, xParms)
    Try
      ' First, test for nothing at all.
      If zResults Is Nothing OrElse zResults.Length = 0 OrElse zResults(0) Is Nothing Then
        Dim msg As String = GlobalServerCalls._GetWarrantAPYPDFListResultErrorMsg
        ' A Nothing list, an empty list and a Nothing first entry all count as no image.
        Return False
      End If
    Catch ex As Exception
      ' Just ignore failures
    End Try
    ' Only the first list entry is used when several documents come back.
    DocID = zResults(0).DocumentID
    Return True
  End Function

  ''' <summary>
  ''' Looks up the document ID, fetches the document with that ID, then hands it to DisplayAPYDoc.
  ''' MsgOut reports which step failed, or the opened file on success.
  ''' </summary>
  Public Shared Sub ViewAPYWarrant(ByVal District As String, ByVal VendorNo As String, ByVal WarrantNo As String, ByRef FormHandle As IntPtr, ByRef MsgOut As String)
    Dim DocumentID As String = ""
    ' A blank document ID counts as a missing image, so DisplayAPYDoc never receives an empty ID
    ' to build a file name from.
    If Not DoesAPYWarrantOnlineImageExist(District, WarrantNo, DocumentID) OrElse Trim(DocumentID) = "" Then
      MsgOut = "Online image not found"
      Exit Sub
    End If
    Dim xParms As New GlobalServerCalls.WarrantAPYPDFParms

    ' Build the command parms
    xParms.District = District
    xParms.DocumentID = DocumentID
    ' Only the vendor number is trimmed; the district and warrant number go to the server as
    ' given.
    xParms.VendorNumber = Trim(VendorNo)
    xParms.WarrantNumber = WarrantNo

    ' Call the server for the picture
    Dim zResults As GlobalServerCalls.WarrantAPYPDF() = GlobalServerCalls.GetWarrantAPYPDFs(EntryPoint._MySocketProxy, xParms)
    ' First, test for nothing at all.
    If zResults Is Nothing OrElse zResults.Length = 0 OrElse zResults(0) Is Nothing Then
      Dim msg As String = GlobalServerCalls._GetWarrantAPYPDFResultErrorMsg
      ' Any empty fetch result gives "Document not found", and no file is written.
      MsgOut = "Document not found"
      Exit Sub
    End If
    ' On success DisplayAPYDoc replaces MsgOut with "Open", the file type and the path. On failure
    ' MsgOut keeps the value the caller passed in.
    DisplayAPYDoc(DocumentID, zResults(0), FormHandle, MsgOut)
  End Sub

  ''' <summary>
  ''' Returns True only when fileName resolves to a path strictly below folder. DisplayAPYDoc and
  ''' DisplayPAYDoc call it before writing anything.
  ''' </summary>
  Private Shared Function IsInsideFolder(ByVal folder As String, ByVal fileName As String) As Boolean
    Try
      Dim baseFull As String = IO.Path.GetFullPath(folder)
      ' The trailing separator stops a sibling folder from matching by prefix. For example, base
      ' "temp\" rejects "temp2\a.pdf", which shares the letters "temp".
      If Not baseFull.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then
        baseFull += IO.Path.DirectorySeparatorChar
      End If
      ' GetFullPath resolves ".." and "." segments, so "temp\..\a.pdf" resolves into the parent
      ' folder and fails the prefix test.
      Dim full As String = IO.Path.GetFullPath(fileName)
      ' The length test rejects the folder itself. The ordinal case-insensitive compare matches
      ' Windows file names regardless of letter case.
      Return full.Length > baseFull.Length AndAlso full.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
    Catch ex As Exception
      ' Invalid path characters or a Nothing argument make GetFullPath throw, and that counts as
      ' outside the folder.
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Writes the fetched document to the user's temp folder under its document ID and opens it with
  ''' the program registered for its type. Returns True only when the shell reports success.
  ''' </summary>
  Private Shared Function DisplayAPYDoc(ByVal DocumentID As String, ByVal doc As GlobalServerCalls.WarrantAPYPDF, ByRef FormHandle As IntPtr, ByRef DocumentNameOut As String) As Boolean

    ' Setup for file create
    Dim FileType As String = Mid(doc.FileType, 1, 3)
    Dim DocumentContents As String = ""
    ' The file name is the document ID plus the first three characters of the type; for example,
    ' ID "A12" with type "PDF " gives A12.PDF. Mid is 1-based.
    Dim DocumentName As String = TELTANORPathDataQCCUser + "\temp\" + DocumentID + "." + FileType
    ' A document ID carrying separators or ".." could resolve outside temp. This check stops such
    ' a name before anything is written.
    If Not IsInsideFolder(TELTANORPathDataQCCUser + "\temp", DocumentName) Then
      Return False
    End If
    Dim FileReady As Boolean
    Dim FileDoesNotExist As Boolean
    ' For an existing file the user decides: No opens the file already there, Yes rewrites it from
    ' the fetched contents.
    If My.Computer.FileSystem.FileExists(DocumentName) Then
      FileReady = True
      FileDoesNotExist = False
      If MsgBox("Overwrite aleady existing file? (" + DocumentName + ")", MsgBoxStyle.YesNo, "Display PDF") = MsgBoxResult.Yes Then
        FileDoesNotExist = True
        FileReady = False
      End If
    Else
      FileDoesNotExist = True
    End If

    ' Create the file.
    If FileDoesNotExist Then
      ' FileContents is turned into a string with New String, which takes a character array.
      DocumentContents = New String(doc.FileContents)
      ' Empty contents write nothing and leave FileReady False, so the method fails even when the
      ' user agreed to overwrite an existing file.
      If DocumentContents <> "" Then
        ' Encoding.Default writes the text in the system's ANSI code page.
        Try
          ' false because we always overwrite.
          Dim r As New IO.StreamWriter(DocumentName _
                                       , False _
                                       , System.Text.Encoding.Default)
          r.Write(DocumentContents)
          r.Close()
          FileReady = True
        Catch ex As Exception
          ' Any write failure leaves FileReady False, and the method returns False.
          FileReady = False
        End Try
      End If
    End If

    ' Show the document.
    If FileReady Then
      ' ShellExecuteA with the "open" verb. By the Win32 rule, a result above 32 means success;
      ' show command 1 opens a normal window.
      If CInt(ShellExecuteA(FormHandle, "open", DocumentName, "", "", 1)) > 32 Then
        ' worked
        DocumentNameOut = "Open " + FileType.ToUpper + ": " + DocumentName
        Return True
      End If
    End If
    ' failed.
    Return False
  End Function

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' GetDoesWarrantOnlineImageExist
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Friend Shared Function DoesPAYWarrantOnlineImageExist(ByVal District As String, ByVal WarrantNo As String, ByRef DocID As String) As Boolean
    ' Same lookup as DoesAPYWarrantOnlineImageExist, through the PAY document list.
    Dim xParms As New GlobalServerCalls.WarrantPAYPDFListParms
    ' Build the command parms
    xParms.District = District
    xParms.WarrantNumber = WarrantNo
    ' Same eight-zero rule as the APY lookup.
    If xParms.WarrantNumber = "00000000" Then
      Return False
    End If
    ' Call the server
    Dim zResults As GlobalServerCalls.WarrantPAYPDFList() = GlobalServerCalls.GetWarrantPAYPDFLists(EntryPoint._MySocketProxy, xParms)
    Try
      ' First, test for nothing at all.
      If zResults Is Nothing OrElse zResults.Length = 0 OrElse zResults(0) Is Nothing Then
        Dim msg As String = GlobalServerCalls._GetWarrantPAYPDFListResultErrorMsg
        ' A Nothing or empty list, or a Nothing first entry, returns False and leaves DocID
        ' unchanged.
        Return False
      End If
    Catch ex As Exception
      ' Just ignore failures
    End Try
    DocID = zResults(0).DocumentID
    Return True
  End Function

  ''' <summary>
  ''' PAY counterpart of ViewAPYWarrant. The employee SSN is trimmed and sent in place of a vendor
  ''' number.
  ''' </summary>
  Public Shared Sub ViewPAYWarrant(ByVal District As String, ByVal EmployeeSSN As String, ByVal WarrantNo As String, ByRef FormHandle As IntPtr, ByRef MsgOut As String)
    Dim DocumentID As String = ""
    If Not DoesPAYWarrantOnlineImageExist(District, WarrantNo, DocumentID) OrElse Trim(DocumentID) = "" Then
      MsgOut = "Online image not found"
      Exit Sub
    End If
    Dim xParms As New GlobalServerCalls.WarrantPAYPDFParms

    ' Build the command parms
    xParms.District = District
    xParms.DocumentID = DocumentID
    xParms.EmployeeSSN = Trim(EmployeeSSN)
    xParms.WarrantNumber = WarrantNo

    ' Call the server for the picture
    Dim zResults As GlobalServerCalls.WarrantPAYPDF() = GlobalServerCalls.GetWarrantPAYPDFs(EntryPoint._MySocketProxy, xParms)
    ' First, test for nothing at all.
    If zResults Is Nothing OrElse zResults.Length = 0 OrElse zResults(0) Is Nothing Then
      Dim msg As String = GlobalServerCalls._GetWarrantPAYPDFResultErrorMsg
      MsgOut = "Document not found"
      Exit Sub
    End If
    ' Same MsgOut rule as ViewAPYWarrant: replaced on success, left as the caller passed it on
    ' failure.
    DisplayPAYDoc(DocumentID, zResults(0), FormHandle, MsgOut)
  End Sub

  ''' <summary>
  ''' Same steps and rules as DisplayAPYDoc, for the PAY document: containment check, overwrite
  ''' prompt, write, then open through the shell.
  ''' </summary>
  Private Shared Function DisplayPAYDoc(ByVal DocumentID As String, ByVal doc As GlobalServerCalls.WarrantPAYPDF, ByRef FormHandle As IntPtr, ByRef DocumentNameOut As String) As Boolean

    ' Setup for file create
    Dim FileType As String = Mid(doc.FileType, 1, 3)
    Dim DocumentContents As String = ""
    Dim DocumentName As String = TELTANORPathDataQCCUser + "\temp\" + DocumentID + "." + FileType
    If Not IsInsideFolder(TELTANORPathDataQCCUser + "\temp", DocumentName) Then
      Return False
    End If
    Dim FileReady As Boolean
    Dim FileDoesNotExist As Boolean
    If My.Computer.FileSystem.FileExists(DocumentName) Then
      FileReady = True
      FileDoesNotExist = False
      If MsgBox("Overwrite aleady existing file? (" + DocumentName + ")", MsgBoxStyle.YesNo, "Display PDF") = MsgBoxResult.Yes Then
        FileDoesNotExist = True
        FileReady = False
      End If
    Else
      FileDoesNotExist = True
    End If

    ' Create the file.
    If FileDoesNotExist Then
      DocumentContents = New String(doc.FileContents)
      If DocumentContents <> "" Then
        Try
          ' false because we always overwrite.
          Dim r As New IO.StreamWriter(DocumentName _
                                       , False _
                                       , System.Text.Encoding.Default)
          r.Write(DocumentContents)
          r.Close()
          FileReady = True
        Catch ex As Exception
          FileReady = False
        End Try
      End If
    End If

    ' Show the document.
    If FileReady Then
      If CInt(ShellExecuteA(FormHandle, "open", DocumentName, "", "", 1)) > 32 Then
        ' worked
        DocumentNameOut = "Open " + FileType.ToUpper + ": " + DocumentName
        Return True
      End If
    End If
    ' failed.
    Return False
  End Function

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' VerifyWarrant
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function VerifyWarrant(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As VerifyWarrantParms) As VerifyWarrantResponse

    ' Get sent parms
    Dim sendparms As String = parms.ToString()

    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    ' Attached without a prior RemoveHandler, as in CancelWarrant.
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessVerifyWarrant
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' The result is cleared before the flag is set, the reverse of the other methods. Nothing runs
    ' in between, so the order has no effect.
    _VerifyWarrantResult = Nothing

    ' Setup the processing flag
    _IsProcessing = True

    ' Send the command
    Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    ' Same "06"/"00" pair as VoidWarrant. The VerifyWarrantParms string ends with six spaces and
    ' flag V where the void request has a date and U.
    SearchSocket.SendCommand(SendingTaskInfo, New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, "06", "00", STR_00, "N", sendparms))

    ' Delay for result
    While _IsProcessing
      Application.DoEvents()
    End While

    ' Return the result
    Return _VerifyWarrantResult

  End Function

  ''' <summary>
  ''' Reply handler for VerifyWarrant. Its statuses have the opposite meaning to the void reply.
  ''' </summary>
  Private Shared Sub ProcessVerifyWarrant(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim records() As String

    ' Only deal with these commands
    If (MH.strCmd = "06" And MH.strOption = "00") Then
      Try
        ' Stop handling these commands
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessVerifyWarrant
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' Process the Received data
        Select Case MH.strStatus
          ' Status 03 means no blocking warrant was found, so WarrantFound is False and ToString
          ' says voiding is fine. Status 04 means one was found, and the server text is kept as
          ' the reason.
          Case STR_03 ' warrants was not found
            _VerifyWarrantResult = New VerifyWarrantResponse(False, Nothing)
            _IsProcessing = False
          Case STR_04 ' warrants was found
            _VerifyWarrantResult = New VerifyWarrantResponse(True, Trim(strInfo))
            _IsProcessing = False
        End Select
      Catch ex As Exception
        ' just ignore failures.
      Finally
        _IsProcessing = False
      End Try
    End If
  End Sub
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' GetWarrantExists
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function GetWarrantExists(ByRef SearchSocket As TELTANORSocketProxy, ByVal parms As WarrantExistsParms) As Boolean

    ' Get sent parms
    If _IsProcessing Then
      ' While another request is waiting, this returns False at once, the same value as "not
      ' found".
      Return False
    End If
    Dim sendparms As String = parms.AsString()

    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantExists
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantExists
    RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Setup the processing flags
    _IsProcessing = True
    ' Defaults to False, so only a status 03 reply turns it True.
    _WarrantExistsResult = False

    ' Send the command
    Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    ' Command 10, option "06", with district (3), full year and warrant number (8) from
    ' WarrantExistsParms.AsString.
    Dim SendingCommandInfo As New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_10, "06", STR_00, "N", sendparms)
    SearchSocket.SendCommand(SendingTaskInfo, SendingCommandInfo)

    ' Delay for result
    While _IsProcessing
      Application.DoEvents()
    End While

    ' Return the result
    Return _WarrantExistsResult

  End Function

  ''' <summary>
  ''' Reply handler for GetWarrantExists.
  ''' </summary>
  Private Shared Sub ProcessGetWarrantExists(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim records() As String
    ' Handle only these commands
    If (MH.strCmd = STR_10) And (MH.strOption = "06") Then
      ' Setting the flag True inside the Try has no lasting effect, because the Finally clears it.
      ' Every matching reply therefore ends the wait.
      Try
        ' Indicate processing.
        _IsProcessing = True
        ' Stop processing these commands
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantExists
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        ' The records are read, but the outcome depends only on the status.
        records = EntryPoint._SCB.Records
        Select Case MH.strStatus
          Case STR_03 ' record was found
            _WarrantExistsResult = True
          ' Status 04 leaves the result False.
          Case STR_04 ' no record found
        End Select
      Catch ex As Exception
        ' Just ignore failures
      Finally
        ' Stop processing
        _IsProcessing = False
      End Try
    End If
  End Sub

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' InitializeWarrants
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function InitializeWarrants(ByRef SearchSocket As TELTANORSocketProxy _
                                                   , ByVal Di As String _
                                                   , ByVal Fy As String) As InitWarr

    ' Get sent parms
    If _IsProcessing Then
      ' Returns Nothing while another request is waiting.
      Return Nothing
    End If
    ' The request is the district zero-filled to 3 characters followed by the year from
    ' getFullYear; for example, district "7" becomes "007" followed by the year.
    Dim sendparms As String = GetFixedLengthString(Di, 3, "0") + modGlobal.getFullYear(Fy)

    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetInitWarr
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetInitWarr
    RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Setup the processing flags
    _IsProcessing = True
    ' Preset to a new InitWarr whose Valid is False, so a timeout returns that empty object rather
    ' than Nothing.
    _GetInitWarrResult = New InitWarr
    _GetInitWarrResultErrorMsg = ""

    ' Send the command
    Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    ' Command 05, option "06", third code 00.
    Dim SendingCommandInfo As New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_05, "06", STR_00, "N", sendparms)
    SearchSocket.SendCommand(SendingTaskInfo, SendingCommandInfo)

    ' Delay for result
    While _IsProcessing
      Application.DoEvents()
    End While

    ' Return the result
    Return _GetInitWarrResult

  End Function

  ''' <summary>
  ''' Reply handler for InitializeWarrants.
  ''' </summary>
  Private Shared Sub ProcessGetInitWarr(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim records() As String

    ' Handle only these commands
    If (MH.strCmd = STR_05) And (MH.strOption = "06") Then
      Try
        ' Indicate processing.
        _IsProcessing = True

        ' Stop processing these commands
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetInitWarr
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' An exception here or below, for example from a Nothing records array, stores its message
        ' in _GetInitWarrResultErrorMsg while the result keeps whatever it held before.
        records = EntryPoint._SCB.Records

        Select Case MH.strStatus
          Case STR_03 ' record was found
            ' On status 03 the first cached record is parsed by InitWarr.FromString. A record of
            ' other than 103 characters yields Nothing, which becomes the returned result. A
            ' Nothing record parses as all blanks with Valid True.
            _GetInitWarrResult = New InitWarr
            ' Parse the _GetInitWarr
            _GetInitWarrResult = _GetInitWarrResult.FromString(records(0))
          Case STR_04 ' no record found
            _GetInitWarrResult = New InitWarr
            ' Status 04 returns an InitWarr whose Valid stays False and whose ErrMsg holds the
            ' untrimmed server text.
            _GetInitWarrResult.ErrMsg = strInfo
        End Select
      Catch ex As Exception
        ' Keep the failure message
        _GetInitWarrResultErrorMsg = ex.Message
      Finally
        ' Stop processing
        _IsProcessing = False
      End Try
    End If
  End Sub
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' GetWARPYHUpdate
  '-------------------------------------------------------------
  '
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Public Shared Function GetWARPYHUpdate(ByRef SearchSocket As TELTANORSocketProxy, ByRef WARPYHUp As WARPYHUpdate) As Boolean
    ' prevent simultaneous requests
    If _IsProcessing Then
      ' Returns False while another request is waiting, the same value as a failed update.
      Return False
    End If
    ' This command is a bit unusual.  It updates the PAY_RETIREMENT and the ACCOUNTS 
    ' tables with the new ComputedAmounts.

    ' Setup the commands.  This command may need to be sent several times, with different
    ' tasks.  But the same command and option are always used.
    Dim command As String = "00"
    ' Command and option stay 05 and 02 for every send, and the third code picks the stage: 02
    ' account lines, 03 voluntary deductions, 04 computed-amount request, 01 warrant record, 05
    ' computed amounts with retirement info. The local named command holds that third code.
    Dim option02 As String = STR_02
    Dim option03 As String = STR_03
    Dim option04 As String = STR_04
    Dim option01 As String = STR_01
    Dim option05 As String = STR_05
    Dim record As String = ""
    ' Reset (empty) search results on the class
    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    EntryPoint._SCB.SuppressStatus = True

    ' Attached once for the whole call; the handler detaches itself on its first 05/02 reply.
    RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWARPYHUpdate
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWARPYHUpdate
    RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

    ' Setup the processing flags
    _IsProcessing = False
    ' The flag stays False while the sends that are not waited on go out. It is set True just
    ' before each send that is waited on.
    _GetWARPYHUpdateResult = False
    _GetWARPYHUpdateResultErrorMsg = ""

    ' With CalculateOnly set, the account, deduction and computed-amount sends run and the method
    ' returns the calculated amounts. Without it, only the warrant and retirement sends below run.
    If WARPYHUp.CalculateOnly Then
      ' These tasks are only done if the we are just calculating; it won't go on a build command.
      command = option02
      Dim length As Integer
      Dim records As System.Text.StringBuilder
      ' Send Accounts
      record = ""
      ' AccountLines must be set, since its Length is read directly. An empty array sends no
      ' records, with count "0000".
      length = WARPYHUp.AccountLines.Length
      ' The capacity is 125 characters per line, the WARPYHAccountLine length.
      records = New System.Text.StringBuilder(length * WARPYHAccountLine.Length)
      For Each line As WARPYHAccountLine In WARPYHUp.AccountLines
        records.Append(line.AsString())
      Next
      record = records.ToString()
      Dim SendingTaskInfo As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
      Dim SendingCommandInfo As New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_05, STR_02, command, "N", record)
      ' The record count goes out as four zero-filled digits; for example, 7 lines are sent as
      ' "0007".
      SendingCommandInfo.NumberOfRecords = GetFixedLengthString(length.ToString, 4, "0")
      SearchSocket.SendCommand(SendingTaskInfo, SendingCommandInfo)

      ' Send VolDeds
      If Not (WARPYHUp.VolDeds Is Nothing OrElse WARPYHUp.VolDeds.Length = 0) Then
        ' Voluntary deductions are optional: Nothing or an empty array skips this send. Each line
        ' is 23 characters.
        command = option03
        record = ""
        length = WARPYHUp.VolDeds.Length
        records = New System.Text.StringBuilder(length * 23)
        For Each line As WARPYHVolDed In WARPYHUp.VolDeds
          records.Append(line.AsString())
        Next
        record = records.ToString()
        SendingTaskInfo = New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
        SendingCommandInfo = New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo, STR_05, STR_02, command, "N", record)
        SendingCommandInfo.NumberOfRecords = GetFixedLengthString(length.ToString, 4, "0")
        SearchSocket.SendCommand(SendingTaskInfo, SendingCommandInfo)
      End If

      ' Send a null ComputedAmount, then get the calculated amounts.

      command = option04
      record = ""
      records = New System.Text.StringBuilder(21)
      ' The 21-character request is district (3), calculation flag (1), period end (8) and SSN
      ' (9), the same fields and order as WARPYHComputedAmounts.SearchParms.
      records.Append(WARPYHUp.ComputedAmounts.DiNo)
      records.Append(WARPYHUp.ComputedAmounts.RetCalcFlag)
      records.Append(WARPYHUp.ComputedAmounts.DatePeriodEnd)
      records.Append(WARPYHUp.ComputedAmounts.Ssn)
      record = records.ToString()
      Dim SendingTaskInfo2 As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
      Dim SendingCommandInfo2 As New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo2, STR_05, STR_02, command, "N", record)

      ' Setup the processing flags
      _IsProcessing = True

      ' Send the command
      SearchSocket.SendCommand(SendingTaskInfo2, SendingCommandInfo2)

      ' Delay for result
      While _IsProcessing
        ' This wait covers only the computed-amount request; the account and deduction sends
        ' before it are not waited on individually.
        Application.DoEvents()
      End While
      ' The amounts are written back to the caller's ByRef WARPYHUp only on success. On failure
      ' its ComputedAmounts stays as passed.
      If _GetWARPYHUpdateResult Then
        ' Set Calculations from result.
        WARPYHUp.ComputedAmounts = _GetWARPYHUdateComputedAmounts
      End If
      ' If we are only calculating, then we have gotten the calculations, and can simply return.
      If WARPYHUp.CalculateOnly Then
        ' Inside this block CalculateOnly is already True, so the method always returns here. The
        ' warrant and retirement sends below therefore run only when CalculateOnly is False.
        Return _GetWARPYHUpdateResult
      End If
    End If

    ' Send Warrant
    command = option01
    ' The warrant record is serialized in the proxy's server data type and sent without waiting.
    record = WARPYHUp.WarrantRec.Value.AsString(EntryPoint._MySocketProxy.ServerDataType)
    Dim SendingTaskInfo3 As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    Dim SendingCommandInfo3 As New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo3, STR_05, STR_02, command, "N", record)
    SearchSocket.SendCommand(SendingTaskInfo3, SendingCommandInfo3)

    ' Send RetirementInfo & calculations, then get processing result.
    command = option05
    record = ""
    ' The final record is the 546-character computed amounts followed by the 53-character
    ' retirement info, 599 characters when every getter fills its width. ComputedAmounts is
    ' whatever the caller holds, such as amounts returned by an earlier calculate-only call.
    Dim rec2 As New System.Text.StringBuilder()
    ' Setup RetirementInfo
    rec2.Append(WARPYHUp.ComputedAmounts.AsString())
    rec2.Append(WARPYHUp.RetirementInfo.AsString())
    record = rec2.ToString()
    Dim SendingTaskInfo4 As New TELTANORDataStructures.ServerTaskInfo("GLD", "WARR", "GENERAL")
    Dim SendingCommandInfo4 As New TELTANORDataStructures.ServerCommandInfo(SendingTaskInfo4, STR_05, STR_02, command, "N", record)

    ' Setup the processing flags
    _IsProcessing = True

    ' Send the command
    SearchSocket.SendCommand(SendingTaskInfo4, SendingCommandInfo4)

    ' Delay for result
    While _IsProcessing
      ' Waits for the reply to the retirement send, or a timeout.
      Application.DoEvents()
    End While

    ' Return the result
    Return _GetWARPYHUpdateResult

  End Function

  ''' <summary>
  ''' Reply handler for GetWARPYHUpdate, matching command 05 / option 02.
  ''' </summary>
  Private Shared Sub ProcessGetWARPYHUpdate(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
    Dim records() As String

    ' Handle only these commands
    If (MH.strCmd = STR_05) And (MH.strOption = STR_02) Then
      Try
        ' Indicate processing.
        _IsProcessing = True

        ' Stop processing these commands
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWARPYHUpdate
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' records(0) is read only on success.
        records = EntryPoint._SCB.Records

        Select Case MH.strStatus
          Case STR_03 ' command succeeded
            _GetWARPYHUpdateResultErrorMsg = ""
            _GetWARPYHUpdateResult = True
            ' Get the computed amounts
            _GetWARPYHUdateComputedAmounts = New WARPYHComputedAmounts()
            ' A first record of other than 546 characters makes FromString return Nothing while
            ' the result is already True, so the caller's ComputedAmounts becomes Nothing. A
            ' Nothing array throws here after the result was already set True.
            _GetWARPYHUdateComputedAmounts = _GetWARPYHUdateComputedAmounts.FromString(records(0))
          Case STR_04 ' command failed.
            _GetWARPYHUpdateResult = False
            ' Status 04 keeps the trimmed server text for the caller.
            _GetWARPYHUpdateResultErrorMsg = Trim(strInfo)
        End Select
      Catch ex As Exception
        ' Just ignore failures
      Finally
        ' Stop processing
        _IsProcessing = False
      End Try
    End If
  End Sub
  ''' <summary>
  ''' Server-timeout handler shared by every request. It detaches every reply handler and the
  ''' progress handler, then itself, and clears _IsProcessing. The waiting call then returns
  ''' whatever its result field holds: Nothing for most, False for the Boolean results, and an empty
  ''' InitWarr for InitializeWarrants.
  ''' </summary>
  Private Shared Sub HandleTimeout(ByVal sender As Object)
    Try
      ' Each removal sits in its own Try, so one failure cannot stop the rest. Removing a handler
      ' that is not attached does nothing.
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessCancelWarrant
    Catch ex As Exception

    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetD_WARRANT_ADDR
    Catch ex As Exception

    End Try
    Try

      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetAPYAccounts
    Catch ex As Exception

    End Try

    Try

      RemoveHandler EntryPoint._SCB.NotifyProgress, AddressOf ProcessSearchProgress
    Catch ex As Exception

    End Try

    Try

      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSearchWarrants
    Catch ex As Exception

    End Try

    Try

      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWARPYHUpdate
    Catch ex As Exception

    End Try

    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessVoidWarrant
    Catch ex As Exception
    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessVerifyWarrant
    Catch ex As Exception
    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessDeleteWarrant
    Catch ex As Exception
    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetPAYAccounts
    Catch ex As Exception
    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSearchHANDWarrants
    Catch ex As Exception
    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAddHANDWarrant
    Catch ex As Exception
    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantExists
    Catch ex As Exception
    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetInitWarr
    Catch ex As Exception
    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessCancelPAYWarrant
    Catch ex As Exception
    End Try
    Try
      RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessSearchWarrantsBySSN
    Catch ex As Exception
    End Try

    Try

      RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    Catch ex As Exception

    End Try

    ' Clearing the flag is what releases the DoEvents loop of the request that timed out.
    _IsProcessing = False

  End Sub
#End Region

  ''' <summary>
  ''' Request record for CancelWarrant. The properties keep values exactly as set, and toString pads
  ''' them to fixed widths.
  ''' </summary>
  Public Class CancelWarrantParms
    ''' <summary>
    ''' SIZE only sets the StringBuilder's initial capacity; it neither truncates nor pads the
    ''' result.
    ''' </summary>
    Private Const SIZE As Integer = 164
    Private _dist As String
    Private _FY As String
    Private _warrantNumber As String
    ''' <summary>
    ''' WarrantDate is stored but is not written by toString.
    ''' </summary>
    Private _warrantDate As Date
    Private _cancelDate As Date
    Private _cancelDesc As String
    Private _cashXferFlag As Boolean
    Private _xDist As String
    Private _LogonDist As String
    Private _CashTransferToNumber As String
    Private _LogonYear As String
    ''' <summary>
    ''' A 100-space tail appended after all the other fields.
    ''' </summary>
    Private _RFU As String = Space(100)

    Public Property Dist() As String
      Get
        Return _dist
      End Get
      Set(ByVal Value As String)
        _dist = Value
      End Set
    End Property

    Public Property FY() As String
      Get
        Return _FY
      End Get
      Set(ByVal Value As String)
        _FY = Value
      End Set
    End Property

    Public Property WarrantNo() As String
      Get
        Return _warrantNumber
      End Get
      Set(ByVal Value As String)
        _warrantNumber = Value
      End Set
    End Property

    Public Property WarrantDate() As Date
      Get
        Return _warrantDate
      End Get
      Set(ByVal Value As Date)
        _warrantDate = Value
      End Set
    End Property

    Public Property CancelDate() As Date
      Get
        Return _cancelDate
      End Get
      Set(ByVal Value As Date)
        _cancelDate = Value
      End Set
    End Property

    Public Property CancelDesc() As String
      Get
        Return _cancelDesc
      End Get
      Set(ByVal Value As String)
        _cancelDesc = Value
      End Set
    End Property

    Public Property CashTransferFlag() As Boolean
      Get
        Return _cashXferFlag
      End Get
      Set(ByVal Value As Boolean)
        _cashXferFlag = Value
      End Set
    End Property

    Public Property LogonDist() As String
      Get
        Return _LogonDist
      End Get
      Set(ByVal Value As String)
        _LogonDist = Value
      End Set
    End Property

    Public Property LogonYear() As String
      Get
        Return _LogonYear
      End Get
      Set(ByVal Value As String)
        _LogonYear = Value
      End Set
    End Property

    Public Property CashTransferToNumber() As String
      Get
        Return _CashTransferToNumber
      End Get
      Set(ByVal Value As String)
        _CashTransferToNumber = Value
      End Set
    End Property

    ''' <summary>
    ''' Field order: district 3 with "0" fill, full year, warrant number 8 with "0" fill, cancel
    ''' date as CCYYMMDD, description 30 with space fill, cash-transfer flag from BooleanToHPYesNo,
    ''' logon district 3, logon year 4, transfer-to number 6, then the 100-space tail.
    ''' </summary>
    Public Overrides Function toString() As String
      Dim xRESULT As New System.Text.StringBuilder(SIZE)

      xRESULT.Append(GetFixedLengthString(Me.Dist, 3, "0"))
      xRESULT.Append(modGlobal.getFullYear(Me.FY))
      xRESULT.Append(GetFixedLengthString(Me.WarrantNo, 8, "0"))
      xRESULT.Append(modGlobal.getCCYYMMDDStringFromDate(Me.CancelDate))
      xRESULT.Append(GetFixedLengthString(Me.CancelDesc, 30, " ", True))
      xRESULT.Append(modGlobal.BooleanToHPYesNo(Me.CashTransferFlag))
      xRESULT.Append(GetFixedLengthString(Me.LogonDist, 3, "0"))
      xRESULT.Append(GetFixedLengthString(Me.LogonYear, 4, "0"))
      xRESULT.Append(GetFixedLengthString(Me.CashTransferToNumber, 6, "0"))
      xRESULT.Append(_RFU)

      Return xRESULT.ToString
    End Function

  End Class

  ''' <summary>
  ''' Outcome of CancelWarrant. IsOK is True for status 03, and Msg holds the trimmed server text
  ''' only on failure.
  ''' </summary>
  Public Class CancelWarrantResponse

    Private _isOK As Boolean = False
    Private _msg As String = Nothing

    ''' <summary>
    ''' The private parameterless constructor means every instance comes from the two-argument one,
    ''' with an explicit outcome.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Sub New(ByVal ok As Boolean, ByVal msg As String)
      IsOK = ok
      Me.Msg = msg
    End Sub

    Public Property IsOK() As Boolean
      Get
        Return _isOK
      End Get
      Set(ByVal Value As Boolean)
        _isOK = Value
      End Set
    End Property

    Public Property Msg() As String
      Get
        Return _msg
      End Get
      Set(ByVal Value As String)
        _msg = Value
      End Set
    End Property

    Public Overrides Function ToString() As String
      Dim res As String = Nothing
      If IsOK Then
        res = "Warrant successfully cancelled"
      Else
        ' Visual Basic string concatenation treats a Nothing Msg as an empty string, so this line
        ' works even without a message.
        res = "Failed to cancel warrant. (" + Msg + ")"
      End If
      Return res
    End Function

  End Class

  ''' <summary>
  ''' Request record for CancelPAYWarrant. Setters store raw text, and each getter trims it and
  ''' fixes it to its width, so AsString can simply concatenate the getters.
  ''' </summary>
  Public Class CancelPAYWarrantParms
    Private Const _C_WARRANTDISTRICT_LEN As Integer = 3
    Private Const _C_WARRANTYEAR_LEN As Integer = 4
    Private Const _C_WARRANTNO_LEN As Integer = 8
    Private Const _C_CANCELDATE_LEN As Integer = 8
    Private Const _C_DESCRIPTION_LEN As Integer = 30
    Private Const _C_FISCALYEAR_LEN As Integer = 4
    Private Const _C_EFFECTIVEYEAR_LEN As Integer = 4
    Private Const _C_EFFECTIVEQUARTER_LEN As Integer = 1
    Private Const _C_LOGONDISTRICT_LEN As Integer = 3
    Private Const _C_LOGONYEAR_LEN As Integer = 4
    Private Const _C_CANCELFLAG_LEN As Integer = 1
    ''' <summary>
    ''' The widths above sum to 70: 3+4+8+8+30+4+4+1+3+4+1. AsString does not consult _SIZE.
    ''' </summary>
    Private Const _SIZE As Integer = 70

    Private _WarrantDistrict As String
    Private _WarrantYear As String
    Private _WarrantNo As String
    Private _CancelDate As String
    Private _Description As String
    Private _FiscalYear As String
    Private _EffectiveYear As String
    Private _EffectiveQuarter As String
    Private _LogonDistrict As String
    Private _LogonYear As String
    Private _CancelFlag As String
    '--------Client parameters only-- not passed to server
    Private _PAYWarrantDate As Date

    ''' <summary>
    ''' Every field starts as an empty string, so the getters' Trim never sees Nothing.
    ''' </summary>
    Public Sub New()

      _WarrantDistrict = ""
      _WarrantYear = ""
      _WarrantNo = ""
      _CancelDate = ""
      _Description = ""
      _FiscalYear = ""
      _EffectiveYear = ""
      _EffectiveQuarter = ""
      _LogonDistrict = ""
      _LogonYear = ""
      _CancelFlag = ""
    End Sub

    Public Property PAYWarrantDate() As Date
      Get
        Return _PAYWarrantDate
      End Get
      Set(ByVal value As Date)
        _PAYWarrantDate = value
      End Set
    End Property

    Public Property WarrantDistrict() As String
      Get
        Return GetFixedLengthString(Trim(_WarrantDistrict), _C_WARRANTDISTRICT_LEN, "0")
      End Get
      Set(ByVal value As String)
        _WarrantDistrict = value
      End Set
    End Property

    Public Property WarrantYear() As String
      Get
        Return GetFixedLengthString(Trim(_WarrantYear), _C_WARRANTYEAR_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _WarrantYear = value
      End Set
    End Property

    Public Property WarrantNo() As String
      Get
        Return GetFixedLengthString(Trim(_WarrantNo), _C_WARRANTNO_LEN, "0")
      End Get
      Set(ByVal value As String)
        _WarrantNo = value
      End Set
    End Property

    ''' <summary>
    ''' CancelDateDate and CancelDateCCYYMMDD share _CancelDate. Setting the Date stores its
    ''' CCYYMMDD string, and reading it parses that string back.
    ''' </summary>
    Public Property CancelDateDate() As Date
      Get
        Return modGlobal.getDateFromCCYYMMDDString(_CancelDate)
      End Get
      Set(ByVal value As Date)
        _CancelDate = modGlobal.getCCYYMMDDStringFromDate(value)
      End Set
    End Property

    Public Property CancelDateCCYYMMDD() As String
      Get
        Return GetFixedLengthString(Trim(_CancelDate), _C_CANCELDATE_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _CancelDate = value
      End Set
    End Property


    Public Property Description() As String
      Get
        Return GetFixedLengthString(Trim(_Description), _C_DESCRIPTION_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _Description = value
      End Set
    End Property

    Public Property FiscalYear() As String
      Get
        Return GetFixedLengthString(Trim(_FiscalYear), _C_FISCALYEAR_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _FiscalYear = value
      End Set
    End Property

    Public Property EffectiveYear() As String
      Get
        Return GetFixedLengthString(Trim(_EffectiveYear), _C_EFFECTIVEYEAR_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _EffectiveYear = value
      End Set
    End Property

    Public Property EffectiveQuarter() As String
      Get
        Return GetFixedLengthString(Trim(_EffectiveQuarter), _C_EFFECTIVEQUARTER_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _EffectiveQuarter = value
      End Set
    End Property

    Public Property LogonDistrict() As String
      Get
        Return GetFixedLengthString(Trim(_LogonDistrict), _C_LOGONDISTRICT_LEN, "0")
      End Get
      Set(ByVal value As String)
        _LogonDistrict = value
      End Set
    End Property

    Public Property LogonYear() As String
      Get
        Return GetFixedLengthString(Trim(_LogonYear), _C_LOGONYEAR_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _LogonYear = value
      End Set
    End Property


    Public Property CancelFlag() As String
      Get
        Return GetFixedLengthString(Trim(_CancelFlag), _C_CANCELFLAG_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _CancelFlag = value
      End Set
    End Property

    ''' <summary>
    ''' Fields go out in declaration order; PAYWarrantDate stays on the client.
    ''' </summary>
    Public Function AsString() As String
      Dim xRESULT As New System.Text.StringBuilder()
      xRESULT.Append(WarrantDistrict)
      xRESULT.Append(WarrantYear)
      xRESULT.Append(WarrantNo)
      xRESULT.Append(CancelDateCCYYMMDD)
      xRESULT.Append(Description)
      xRESULT.Append(FiscalYear)
      xRESULT.Append(EffectiveYear)
      xRESULT.Append(EffectiveQuarter)
      xRESULT.Append(LogonDistrict)
      xRESULT.Append(LogonYear)
      xRESULT.Append(CancelFlag)
      Return xRESULT.ToString
    End Function
  End Class

  ''' <summary>
  ''' Outcome of CancelPAYWarrant. On success Msg carries the server text and, when present, the
  ''' first record, and ToString returns it unchanged.
  ''' </summary>
  Public Class CancelPAYWarrantResponse

    Private _isOK As Boolean = False
    Private _msg As String = Nothing

    Private Sub New()
    End Sub

    Public Sub New(ByVal ok As Boolean, ByVal msg As String)
      IsOK = ok
      Me.Msg = msg
    End Sub

    Public Property IsOK() As Boolean
      Get
        Return _isOK
      End Get
      Set(ByVal Value As Boolean)
        _isOK = Value
      End Set
    End Property

    Public Property Msg() As String
      Get
        Return _msg
      End Get
      Set(ByVal Value As String)
        _msg = Value
      End Set
    End Property

    Public Overrides Function ToString() As String
      Dim res As String = Nothing
      If IsOK Then
        res = Me.Msg
      Else
        res = "Failed to cancel PAYWarrant. (" + Msg + ")"
      End If
      Return res
    End Function

  End Class

  ''' <summary>
  ''' Request record for GetD_WARRANT_ADDR. SIZE 15 is 3 + 4 + 8 and only sets the builder's
  ''' capacity.
  ''' </summary>
  Public Class D_WARRANT_ADDRESSSearchParms
    Private Const SIZE As Integer = 15
    Private _dist As String
    Private _FY As String
    Private _warrantNumber As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Only this constructor pads the district and expands the year. Values set through the
    ''' properties go out as given, apart from the warrant number, which toString pads.
    ''' </summary>
    Public Sub New(ByVal dist As String, ByVal fy As String, ByVal warrantNumber As String)
      Me.Dist = GetFixedLengthString(dist, 3, "0")
      Me.FY = modGlobal.getFullYear(fy)
      Me.WarrantNumber = warrantNumber
    End Sub

    Public Property Dist() As String
      Get
        Return _dist
      End Get
      Set(ByVal Value As String)
        _dist = Value
      End Set
    End Property

    Public Property FY() As String
      Get
        Return _FY
      End Get
      Set(ByVal Value As String)
        _FY = Value
      End Set
    End Property

    Public Property WarrantNumber() As String
      Get
        Return _warrantNumber
      End Get
      Set(ByVal Value As String)
        _warrantNumber = Value
      End Set
    End Property

    Public Overrides Function toString() As String
      Dim xRESULT As New System.Text.StringBuilder(SIZE)

      xRESULT.Append(Me.Dist)
      xRESULT.Append(Me.FY)
      xRESULT.Append(GetFixedLengthString(Me.WarrantNumber, 8, "0"))

      Return xRESULT.ToString
    End Function

  End Class

  ''' <summary>
  ''' Wraps one address row. Parse fills it from the first DLLRECSIZE characters of a reply piece.
  ''' </summary>
  Public Class D_WARRANT_ADDRRecord
    Implements ICloneable

    ''' <summary>
    ''' Evaluated once, when the class is first used, from the socket proxy's data type.
    ''' EntryPoint._MySocketProxy must therefore be set before then.
    ''' </summary>
    Public Shared ReadOnly DLLRECSIZE As Integer = TELTANORSystem.Databases.GLDSYS.D_WARRANT_ADDR.GetSize(EntryPoint._MySocketProxy.ServerDataType)
    Public Shared ReadOnly SIZE As Integer = D_WARRANT_ADDRRecord.DLLRECSIZE

    Private _value As TELTANORSystem.Databases.GLDSYS.D_WARRANT_ADDR
    ''' <summary>
    ''' A string shorter than DLLRECSIZE makes Substring throw. The exception is swallowed, and the
    ''' record keeps the empty Value from its constructor.
    ''' </summary>
    Public Shared Function Parse(theString As String) As D_WARRANT_ADDRRecord
      Dim xRESULT As New D_WARRANT_ADDRRecord

      Try

        xRESULT.Value = xRESULT.Value.FromString(theString.Substring(0, DLLRECSIZE), EntryPoint._MySocketProxy.ServerDataType)

      Catch ex As Exception

      End Try
      Return xRESULT
    End Function
    Public Property Value() As TELTANORSystem.Databases.GLDSYS.D_WARRANT_ADDR
      Get
        Return _value
      End Get
      Set(ByVal Value As TELTANORSystem.Databases.GLDSYS.D_WARRANT_ADDR)
        _value = Value
      End Set
    End Property

    ''' <summary>
    ''' MemberwiseClone is a shallow copy of the wrapper's fields.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
      Return MemberwiseClone()
    End Function

    Public Sub New()

      Me.Value = New TELTANORSystem.Databases.GLDSYS.D_WARRANT_ADDR(Nothing)
    End Sub

  End Class

  ''' <summary>
  ''' Hand-warrant address. The getters zero-fill the address number and space-fill the text fields,
  ''' so AsString totals 152 characters (2+30+30+30+30+18+2+10).
  ''' </summary>
  Public Class AddHANDWarrantAddressRecord
    Private Const _C_VENDORADDRESSNO_LEN As Integer = 2
    Private Const _C_REMITNAME_LEN As Integer = 30
    Private Const _C_WRADDRESS1_LEN As Integer = 30
    Private Const _C_WRADDRESS2_LEN As Integer = 30
    Private Const _C_WRADDRESS3_LEN As Integer = 30
    Private Const _C_WRCITY_LEN As Integer = 18
    Private Const _C_WRSTATE_LEN As Integer = 2
    Private Const _C_WRZIP_LEN As Integer = 10


    Private _VendorAddressNo As String
    Private _RemitName As String
    Private _WrAddress1 As String
    Private _WrAddress2 As String
    Private _WrAddress3 As String
    Private _WrCity As String
    Private _WrState As String
    Private _WrZip As String


    Public Sub New()
      _VendorAddressNo = ""
      _RemitName = ""
      _WrAddress1 = ""
      _WrAddress2 = ""
      _WrAddress3 = ""
      _WrCity = ""
      _WrState = ""
      _WrZip = ""
    End Sub

    ''' <summary>
    ''' The one field AddHANDWarrant sends from this record, placed right after the 200-character
    ''' warrant text.
    ''' </summary>
    Public Property VendorAddressNo() As String
      Get
        Return GetFixedLengthString(Trim(_VendorAddressNo), _C_VENDORADDRESSNO_LEN, "0")
      End Get
      Set(ByVal value As String)
        _VendorAddressNo = value
      End Set
    End Property

    Public Property RemitName() As String
      Get
        Return GetFixedLengthString(Trim(_RemitName), _C_REMITNAME_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _RemitName = value
      End Set
    End Property

    Public Property WrAddress1() As String
      Get
        Return GetFixedLengthString(Trim(_WrAddress1), _C_WRADDRESS1_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _WrAddress1 = value
      End Set
    End Property

    Public Property WrAddress2() As String
      Get
        Return GetFixedLengthString(Trim(_WrAddress2), _C_WRADDRESS2_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _WrAddress2 = value
      End Set
    End Property

    Public Property WrAddress3() As String
      Get
        Return GetFixedLengthString(Trim(_WrAddress3), _C_WRADDRESS3_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _WrAddress3 = value
      End Set
    End Property

    Public Property WrCity() As String
      Get
        Return GetFixedLengthString(Trim(_WrCity), _C_WRCITY_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _WrCity = value
      End Set
    End Property

    Public Property WrState() As String
      Get
        Return GetFixedLengthString(Trim(_WrState), _C_WRSTATE_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _WrState = value
      End Set
    End Property

    Public Property WrZip() As String
      Get
        Return GetFixedLengthString(Trim(_WrZip), _C_WRZIP_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _WrZip = value
      End Set
    End Property

    Public Function AsString() As String
      Dim xRESULT As New System.Text.StringBuilder()
      xRESULT.Append(VendorAddressNo)
      xRESULT.Append(RemitName)
      xRESULT.Append(WrAddress1)
      xRESULT.Append(WrAddress2)
      xRESULT.Append(WrAddress3)
      xRESULT.Append(WrCity)
      xRESULT.Append(WrState)
      xRESULT.Append(WrZip)
      Return xRESULT.ToString
    End Function

  End Class

  ''' <summary>
  ''' One account line for AddHANDWarrant. The field widths 50+13+1+1+1+13+30+6+2 sum to 117, the
  ''' value of Size.
  ''' </summary>
  Public Class AddHandWarrantAccount
    Private Const _C_ACCTCLASS_LEN As Integer = 50
    Private Const _C_PAYMENT_LEN As Integer = 13
    Private Const _C_LIABFLAG_LEN As Integer = 1
    Private Const _C_TEN99FLAG_LEN As Integer = 1
    Private Const _C_UTFLAG_LEN As Integer = 1
    Private Const _C_UTAMT_LEN As Integer = 13
    Private Const _C_DESCRIPTION_LEN As Integer = 30
    Private Const _C_PONUMBER_LEN As Integer = 6
    Private Const _C_POLINE_LEN As Integer = 2

    Private _AcctClass As String
    Private _Payment As String
    Private _LiabFlag As String
    Private _Ten99Flag As String
    Private _UTFlag As String
    Private _UTAmt As String
    Private _Description As String
    Private _PONumber As String
    Private _POLine As String

    ''' <summary>
    ''' Size feeds both the batch limit (8000 / 117 gives 68 accounts) and the RecordSize sent with
    ''' each batch, so it must change together with the field widths.
    ''' </summary>
    Private Shared _Size As Integer = 117

    Public Sub New()
      _AcctClass = ""
      _Payment = ""
      _LiabFlag = ""
      _Ten99Flag = ""
      _UTFlag = ""
      _UTAmt = ""
      _Description = ""
      _PONumber = ""
      _POLine = ""
    End Sub

    Public Property AcctClass() As String
      Get
        Return GetFixedLengthString(Trim(_AcctClass), _C_ACCTCLASS_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _AcctClass = value
      End Set
    End Property

    ''' <summary>
    ''' Payment and UTAmt are zero-filled to 13, while the text fields are space-filled and pass the
    ''' extra True argument.
    ''' </summary>
    Public Property Payment() As String
      Get
        Return GetFixedLengthString(Trim(_Payment), _C_PAYMENT_LEN, "0")
      End Get
      Set(ByVal value As String)
        _Payment = value
      End Set
    End Property

    Public Property LiabFlag() As String
      Get
        Return GetFixedLengthString(Trim(_LiabFlag), _C_LIABFLAG_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _LiabFlag = value
      End Set
    End Property

    Public Property Ten99Flag() As String
      Get
        Return GetFixedLengthString(Trim(_Ten99Flag), _C_TEN99FLAG_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _Ten99Flag = value
      End Set
    End Property

    Public Property UTFlag() As String
      Get
        Return GetFixedLengthString(Trim(_UTFlag), _C_UTFLAG_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _UTFlag = value
      End Set
    End Property

    Public Property UTAmt() As String
      Get
        Return GetFixedLengthString(Trim(_UTAmt), _C_UTAMT_LEN, "0")
      End Get
      Set(ByVal value As String)
        _UTAmt = value
      End Set
    End Property

    Public Property Description() As String
      Get
        Return GetFixedLengthString(Trim(_Description), _C_DESCRIPTION_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _Description = value
      End Set
    End Property

    Public Property PONumber() As String
      Get
        Return GetFixedLengthString(Trim(_PONumber), _C_PONUMBER_LEN, "0")
      End Get
      Set(ByVal value As String)
        _PONumber = value
      End Set
    End Property

    Public Property POLine() As String
      Get
        Return GetFixedLengthString(Trim(_POLine), _C_POLINE_LEN, "0")
      End Get
      Set(ByVal value As String)
        _POLine = value
      End Set
    End Property

    Public Shared ReadOnly Property Size As Integer
      Get
        Return _Size
      End Get
    End Property

    Public Function AsString() As String
      Dim xRESULT As New System.Text.StringBuilder()
      xRESULT.Append(AcctClass)
      xRESULT.Append(Payment)
      xRESULT.Append(LiabFlag)
      xRESULT.Append(Ten99Flag)
      xRESULT.Append(UTFlag)
      xRESULT.Append(UTAmt)
      xRESULT.Append(Description)
      xRESULT.Append(PONumber)
      xRESULT.Append(POLine)
      Return xRESULT.ToString
    End Function
  End Class

  ''' <summary>
  ''' Request record for DeleteWarrant: warrant number (8, zero-filled), district (3, zero-filled)
  ''' and year (4), 15 characters in all.
  ''' </summary>
  Public Class DeleteHandWarrantParms
    Private Const _C_WRNO_LEN As Integer = 8
    Private Const _C_DINO_LEN As Integer = 3
    Private Const _C_YEAR4_LEN As Integer = 4

    Private _WarrantNo As String
    Private _DiNo As String
    Private _Year4 As String


    Public Sub New()
      _WarrantNo = ""
      _DiNo = ""
      _Year4 = ""
    End Sub

    Public Property WarrantNo() As String
      Get
        Return GetFixedLengthString(Trim(_WarrantNo), _C_WRNO_LEN, "0")
      End Get
      Set(ByVal value As String)
        _WarrantNo = value
      End Set
    End Property

    Public Property DiNo() As String
      Get
        Return GetFixedLengthString(Trim(_DiNo), _C_DINO_LEN, "0")
      End Get
      Set(ByVal value As String)
        _DiNo = value
      End Set
    End Property

    Public Property Year4() As String
      Get
        Return GetFixedLengthString(Trim(_Year4), _C_YEAR4_LEN, " ", True)
      End Get
      Set(ByVal value As String)
        _Year4 = value
      End Set
    End Property

    Public Function AsString() As String
      Dim xRESULT As New System.Text.StringBuilder()
      xRESULT.Append(WarrantNo)
      xRESULT.Append(DiNo)
      xRESULT.Append(Year4)
      Return xRESULT.ToString
    End Function

  End Class

  ''' <summary>
  ''' Outcome of DeleteWarrant, built the same way as CancelWarrantResponse.
  ''' </summary>
  Public Class DeleteWarrantResponse

    Private _isOK As Boolean = False
    Private _msg As String = Nothing

    Private Sub New()
    End Sub

    Public Sub New(ByVal ok As Boolean, ByVal msg As String)
      IsOK = ok
      Me.Msg = msg
    End Sub

    Public Property IsOK() As Boolean
      Get
        Return _isOK
      End Get
      Set(ByVal Value As Boolean)
        _isOK = Value
      End Set
    End Property

    Public Property Msg() As String
      Get
        Return _msg
      End Get
      Set(ByVal Value As String)
        _msg = Value
      End Set
    End Property

    Public Overrides Function ToString() As String
      Dim res As String = Nothing
      If IsOK Then
        res = "Warrant successfully deleted"
      Else
        res = "Failed to delete warrant: " + Msg
      End If
      Return res
    End Function

  End Class

  ''' <summary>
  ''' Request record for GetAPYAccounts. 3 + 4 + 8 + 100 gives the 115 of SIZE, which only sets the
  ''' builder's capacity.
  ''' </summary>
  Public Class APYAccountsSearchParms
    Private Const SIZE As Integer = 115
    Private _dist As String
    Private _FY As String
    Private _warrantNumber As String
    ''' <summary>
    ''' 100 reserved spaces, readable through Rfu and appended last.
    ''' </summary>
    Private _rfu As String = Space(100)

    Public Sub New()

    End Sub

    ''' <summary>
    ''' As with the address search, only this constructor pads the district and expands the year.
    ''' </summary>
    Public Sub New(ByVal dist As String, ByVal fy As String, ByVal warrantNumber As String)
      Me.Dist = GetFixedLengthString(dist, 3, "0")
      Me.FY = modGlobal.getFullYear(fy)
      Me.WarrantNumber = warrantNumber
    End Sub

    Public Property Dist() As String
      Get
        Return _dist
      End Get
      Set(ByVal Value As String)
        _dist = Value
      End Set
    End Property

    Public Property FY() As String
      Get
        Return _FY
      End Get
      Set(ByVal Value As String)
        _FY = Value
      End Set
    End Property

    Public ReadOnly Property Rfu As String
      Get
        Return _rfu
      End Get
    End Property

    Public Property WarrantNumber() As String
      Get
        Return _warrantNumber
      End Get
      Set(ByVal Value As String)
        _warrantNumber = Value
      End Set
    End Property

    Public Overrides Function toString() As String
      Dim xRESULT As New System.Text.StringBuilder(SIZE)

      xRESULT.Append(Me.Dist)
      xRESULT.Append(Me.FY)
      xRESULT.Append(GetFixedLengthString(Me.WarrantNumber, 8, "0"))
      xRESULT.Append(Rfu)
      Return xRESULT.ToString
    End Function

  End Class

  ''' <summary>
  ''' One APY account row, with the same construction and parse rules as D_WARRANT_ADDRRecord and
  ''' its size taken from APY_ACCOUNTS.
  ''' </summary>
  Public Class APYAccountsRecord
    Implements ICloneable

    Public Shared ReadOnly DLLRECSIZE As Integer = TELTANORSystem.Databases.GLDSYS.APY_ACCOUNTS.GetSize(EntryPoint._MySocketProxy.ServerDataType)
    Public Shared ReadOnly SIZE As Integer = APYAccountsRecord.DLLRECSIZE

    Private _value As TELTANORSystem.Databases.GLDSYS.APY_ACCOUNTS
    Public Shared Function Parse(theString As String) As APYAccountsRecord
      Dim xRESULT As New APYAccountsRecord

      Try

        xRESULT.Value = xRESULT.Value.FromString(theString.Substring(0, DLLRECSIZE), EntryPoint._MySocketProxy.ServerDataType)

      Catch ex As Exception

      End Try
      Return xRESULT
    End Function
    Public Property Value() As TELTANORSystem.Databases.GLDSYS.APY_ACCOUNTS
      Get
        Return _value
      End Get
      Set(ByVal Value As TELTANORSystem.Databases.GLDSYS.APY_ACCOUNTS)
        _value = Value
      End Set
    End Property

    Public Function Clone() As Object Implements ICloneable.Clone
      Return MemberwiseClone()
    End Function

    Public Sub New()

      Me.Value = New TELTANORSystem.Databases.GLDSYS.APY_ACCOUNTS(Nothing)
    End Sub

  End Class

  ''' <summary>
  ''' Holder for parsed APY rows in reversed split order. The array is Nothing when a reply split
  ''' into no pieces.
  ''' </summary>
  Public NotInheritable Class APYAccountsRecords
    Implements ICloneable
    Private _APYAccounts() As APYAccountsRecord

    ''' <summary>
    ''' The clone shares the same array with the original.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
      Return MemberwiseClone()
    End Function

    Public Property APYAccounts() As APYAccountsRecord()
      Get
        Return _APYAccounts
      End Get
      Set(ByVal Value As APYAccountsRecord())
        _APYAccounts = Value
      End Set
    End Property

  End Class

  ''' <summary>
  ''' Same 115-character layout as APYAccountsSearchParms, used for GetPAYAccounts.
  ''' </summary>
  Public Class PAYAccountsSearchParms
    Private Const SIZE As Integer = 115
    Private _dist As String
    Private _FY As String
    Private _warrantNumber As String
    Private _rfu As String = Space(100)

    Public Sub New()

    End Sub

    Public Sub New(ByVal dist As String, ByVal fy As String, ByVal warrantNumber As String)
      Me.Dist = GetFixedLengthString(dist, 3, "0")
      Me.FY = modGlobal.getFullYear(fy)
      Me.WarrantNumber = warrantNumber
    End Sub

    Public Property Dist() As String
      Get
        Return _dist
      End Get
      Set(ByVal Value As String)
        _dist = Value
      End Set
    End Property

    Public Property FY() As String
      Get
        Return _FY
      End Get
      Set(ByVal Value As String)
        _FY = Value
      End Set
    End Property

    Public ReadOnly Property Rfu As String
      Get
        Return _rfu
      End Get
    End Property

    Public Property WarrantNumber() As String
      Get
        Return _warrantNumber
      End Get
      Set(ByVal Value As String)
        _warrantNumber = Value
      End Set
    End Property

    Public Overrides Function toString() As String
      Dim xRESULT As New System.Text.StringBuilder(SIZE)

      xRESULT.Append(Me.Dist)
      xRESULT.Append(Me.FY)
      xRESULT.Append(GetFixedLengthString(Me.WarrantNumber, 8, "0"))
      xRESULT.Append(Rfu)

      Return xRESULT.ToString
    End Function

  End Class

  ''' <summary>
  ''' PAY account row, parsed from PAY_ACCOUNTS-sized pieces by the same rules as the APY row.
  ''' </summary>
  Public Class PAYAccountsRecord
    Implements ICloneable

    Public Shared ReadOnly DLLRECSIZE As Integer = TELTANORSystem.Databases.GLDSYS.PAY_ACCOUNTS.GetSize(EntryPoint._MySocketProxy.ServerDataType)
    Public Shared ReadOnly SIZE As Integer = PAYAccountsRecord.DLLRECSIZE

    Private _value As TELTANORSystem.Databases.GLDSYS.PAY_ACCOUNTS
    Public Shared Function Parse(theString As String) As PAYAccountsRecord
      Dim xRESULT As New PAYAccountsRecord

      Try

        xRESULT.Value = xRESULT.Value.FromString(theString.Substring(0, DLLRECSIZE), EntryPoint._MySocketProxy.ServerDataType)

      Catch ex As Exception

      End Try
      Return xRESULT
    End Function
    Public Property Value() As TELTANORSystem.Databases.GLDSYS.PAY_ACCOUNTS
      Get
        Return _value
      End Get
      Set(ByVal Value As TELTANORSystem.Databases.GLDSYS.PAY_ACCOUNTS)
        _value = Value
      End Set
    End Property

    Public Function Clone() As Object Implements ICloneable.Clone
      Return MemberwiseClone()
    End Function

    Public Sub New()

      Me.Value = New TELTANORSystem.Databases.GLDSYS.PAY_ACCOUNTS(Nothing)
    End Sub

  End Class

  ''' <summary>
  ''' Holder for parsed PAY rows in reply order. It is empty rather than Nothing when a reply split
  ''' into no pieces.
  ''' </summary>
  Public NotInheritable Class PAYAccountsRecords
    Implements ICloneable
    Private _PAYAccounts() As PAYAccountsRecord

    Public Function Clone() As Object Implements System.ICloneable.Clone
      Return MemberwiseClone()
    End Function

    Public Property PAYAccounts() As PAYAccountsRecord()
      Get
        Return _PAYAccounts
      End Get
      Set(ByVal Value As PAYAccountsRecord())
        _PAYAccounts = Value
      End Set
    End Property

  End Class

  ''' <summary>
  ''' Range parameters holding vendor, district, year, warrant range, date range and status;
  ''' toString fixes each to a width.
  ''' </summary>
  Public Class WarrantExistParms
    Private Const SIZE As Integer = 46
    Private _VendorNo As String = ""
    Private _dist As String = ""
    Private _FY As String = ""
    Private _warrantFrom As String = ""
    Private _warrantTo As String = ""
    Private _dateFrom As Date
    Private _dateTo As Date
    Private _status As String = ""

    Public Sub New()

    End Sub

    Public Sub New(ByVal VendorNo As String, ByVal dist As String, ByVal fy As String, ByVal warrantFrom As String, ByVal warrantTo As String, ByVal paidFrom As Date, ByVal paidTo As Date, ByVal status As String)
      Me.VendorNo = VendorNo
      Me.Dist = GetFixedLengthString(dist, 3, "0")
      Me.FY = modGlobal.getFullYear(fy)
      Me.WarrantFrom = warrantFrom
      Me.WarrantTo = warrantTo
      Me.DateFrom = paidFrom
      Me.DateTo = paidTo
      Me.Status = status
    End Sub


    ''' <summary>
    ''' The year is fixed to two characters with "0" fill, while the constructor stores the full
    ''' year from getFullYear. Status is appended as given.
    ''' </summary>
    Public Overrides Function toString() As String
      Dim xRESULT As New System.Text.StringBuilder(SIZE)
      xRESULT.Append(GetFixedLengthString(VendorNo, 6, "0"))
      xRESULT.Append(GetFixedLengthString(Dist, 3, "0"))
      xRESULT.Append(GetFixedLengthString(FY, 2, "0"))
      xRESULT.Append(GetFixedLengthString(WarrantFrom, 8, "0"))
      xRESULT.Append(GetFixedLengthString(WarrantTo, 8, "0"))
      xRESULT.Append(modGlobal.getCCYYMMDDStringFromDate(Me.DateFrom))
      xRESULT.Append(modGlobal.getCCYYMMDDStringFromDate(Me.DateTo))
      xRESULT.Append(Status)
      Return xRESULT.ToString
    End Function

    Public Property DateFrom() As Date
      Get
        Return _dateFrom
      End Get
      Set(ByVal Value As Date)
        _dateFrom = Value
      End Set
    End Property

    Public Property DateTo() As Date
      Get
        Return _dateTo
      End Get
      Set(ByVal Value As Date)
        _dateTo = Value
      End Set
    End Property

    Public Property Dist() As String
      Get
        Return _dist
      End Get
      Set(ByVal Value As String)
        _dist = Value
      End Set
    End Property

    Public Property FY() As String
      Get
        Return _FY
      End Get
      Set(ByVal Value As String)
        _FY = Value
      End Set
    End Property

    Public Property Status() As String
      Get
        Return _status
      End Get
      Set(ByVal Value As String)
        _status = Value
      End Set
    End Property

    Public Property WarrantFrom() As String
      Get
        Return _warrantFrom
      End Get
      Set(ByVal Value As String)
        _warrantFrom = Value
      End Set
    End Property

    Public Property WarrantTo() As String
      Get
        Return _warrantTo
      End Get
      Set(ByVal Value As String)
        _warrantTo = Value
      End Set
    End Property

    Public Property VendorNo() As String
      Get
        Return _VendorNo
      End Get
      Set(ByVal value As String)
        _VendorNo = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Same fields and toString layout as WarrantExistParms.
  ''' </summary>
  Public Class WarrantOnlineImageParms
    Private Const SIZE As Integer = 46
    Private _VendorNo As String = ""
    Private _dist As String = ""
    Private _FY As String = ""
    Private _warrantFrom As String = ""
    Private _warrantTo As String = ""
    Private _dateFrom As Date
    Private _dateTo As Date
    Private _status As String = ""

    Public Sub New()

    End Sub

    Public Sub New(ByVal VendorNo As String, ByVal dist As String, ByVal fy As String, ByVal warrantFrom As String, ByVal warrantTo As String, ByVal paidFrom As Date, ByVal paidTo As Date, ByVal status As String)
      Me.VendorNo = VendorNo
      Me.Dist = GetFixedLengthString(dist, 3, "0")
      Me.FY = modGlobal.getFullYear(fy)
      Me.WarrantFrom = warrantFrom
      Me.WarrantTo = warrantTo
      Me.DateFrom = paidFrom
      Me.DateTo = paidTo
      Me.Status = status
    End Sub

    Public Overrides Function toString() As String
      Dim xRESULT As New System.Text.StringBuilder(SIZE)
      xRESULT.Append(GetFixedLengthString(VendorNo, 6, "0"))
      xRESULT.Append(GetFixedLengthString(Dist, 3, "0"))
      xRESULT.Append(GetFixedLengthString(FY, 2, "0"))
      xRESULT.Append(GetFixedLengthString(WarrantFrom, 8, "0"))
      xRESULT.Append(GetFixedLengthString(WarrantTo, 8, "0"))
      xRESULT.Append(modGlobal.getCCYYMMDDStringFromDate(Me.DateFrom))
      xRESULT.Append(modGlobal.getCCYYMMDDStringFromDate(Me.DateTo))
      xRESULT.Append(Status)
      Return xRESULT.ToString
    End Function

    Public Property DateFrom() As Date
      Get
        Return _dateFrom
      End Get
      Set(ByVal Value As Date)
        _dateFrom = Value
      End Set
    End Property

    Public Property DateTo() As Date
      Get
        Return _dateTo
      End Get
      Set(ByVal Value As Date)
        _dateTo = Value
      End Set
    End Property

    Public Property Dist() As String
      Get
        Return _dist
      End Get
      Set(ByVal Value As String)
        _dist = Value
      End Set
    End Property

    Public Property FY() As String
      Get
        Return _FY
      End Get
      Set(ByVal Value As String)
        _FY = Value
      End Set
    End Property

    Public Property Status() As String
      Get
        Return _status
      End Get
      Set(ByVal Value As String)
        _status = Value
      End Set
    End Property

    Public Property WarrantFrom() As String
      Get
        Return _warrantFrom
      End Get
      Set(ByVal Value As String)
        _warrantFrom = Value
      End Set
    End Property

    Public Property WarrantTo() As String
      Get
        Return _warrantTo
      End Get
      Set(ByVal Value As String)
        _warrantTo = Value
      End Set
    End Property

    Public Property VendorNo() As String
      Get
        Return _VendorNo
      End Get
      Set(ByVal value As String)
        _VendorNo = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Parameters for SearchWarrants and SearchWarrantsBySSN. The Dist and FY getters format
  ''' themselves; the other fields go out as set.
  ''' </summary>
  Public Class WarrantSearchParms
    Private Const SIZE As Integer = 52
    Private _warrantType As String
    Private _dist As String
    Private _FY As String
    Private _warrantFrom As String
    Private _warrantTo As String
    Private _dateFrom As Date
    Private _dateTo As Date
    Private _status As String
    Private _ssn_empid As String
    Private _HandWarrantFlag As String
    Public Sub New()
    End Sub

    Public Sub New(ByVal warrantType As String, ByVal dist As String, ByVal fy As String, ByVal warrantFrom As String, ByVal warrantTo As String, ByVal paidFrom As Date, ByVal paidTo As Date, ByVal status As String, ByVal ssn_empid As String, ByVal handWarrantFlag As String)
      Me.WarrantType = warrantType
      Me.Dist = GetFixedLengthString(dist, 3, "0")
      Me.FY = modGlobal.getFullYear(fy)
      Me.WarrantFrom = warrantFrom
      Me.WarrantTo = warrantTo
      Me.DateFrom = paidFrom
      Me.DateTo = paidTo
      Me.Status = status
      Me.ssn_empid = ssn_empid
      Me.HandWarrantFlag = handWarrantFlag
    End Sub

    Public Overrides Function toString() As String
      Dim xRESULT As New System.Text.StringBuilder(SIZE)

      With xRESULT
        .Append(WarrantType)
        .Append(Dist)
        .Append(FY)
        .Append(WarrantFrom)
        .Append(WarrantTo)
        .Append(modGlobal.getCCYYMMDDStringFromDate(Me.DateFrom))
        .Append(modGlobal.getCCYYMMDDStringFromDate(Me.DateTo))
        .Append(Status)
        ' The SSN/employee ID and the hand-warrant flag are appended only when the ID is numeric.
        ' An empty ID, for example, sends the shorter request without both fields.
        If IsNumeric(ssn_empid) Then
          .Append(ssn_empid)
          .Append(HandWarrantFlag)
        End If

      End With

      Return xRESULT.ToString
    End Function

    Public Property DateFrom() As Date
      Get
        Return _dateFrom
      End Get
      Set(ByVal Value As Date)
        _dateFrom = Value
      End Set
    End Property

    Public Property DateTo() As Date
      Get
        Return _dateTo
      End Get
      Set(ByVal Value As Date)
        _dateTo = Value
      End Set
    End Property

    Public Property Dist() As String
      Get
        ' A blank district becomes three spaces; otherwise the trimmed value is fixed to 3
        ' characters with "0" fill.
        If Trim(_dist) = "" Then
          Return Space(3)
        Else
          Return GetFixedLengthString(Trim(_dist), 3, "0")
        End If
      End Get
      Set(ByVal Value As String)
        _dist = Value
      End Set
    End Property

    Public Property FY() As String
      Get
        ' A non-numeric year, including an empty one, becomes four spaces; a numeric year goes
        ' through getFullYear.
        If IsNumeric(_FY) Then
          Return modGlobal.getFullYear(Trim(_FY))
        Else
          Return Space(4)
        End If
      End Get
      Set(ByVal Value As String)
        _FY = Value
      End Set
    End Property

    Public Property Status() As String
      Get
        Return _status
      End Get
      Set(ByVal Value As String)
        _status = Value
      End Set
    End Property

    Public Property WarrantFrom() As String
      Get
        Return _warrantFrom
      End Get
      Set(ByVal Value As String)
        _warrantFrom = Value
      End Set
    End Property

    Public Property WarrantTo() As String
      Get
        Return _warrantTo
      End Get
      Set(ByVal Value As String)
        _warrantTo = Value
      End Set
    End Property

    Public Property WarrantType() As String
      Get
        Return _warrantType
      End Get
      Set(ByVal Value As String)
        _warrantType = Value
      End Set
    End Property

    Public Property ssn_empid() As String
      Get
        Return _ssn_empid
      End Get
      Set(ByVal value As String)
        _ssn_empid = value
      End Set
    End Property

    Public Property HandWarrantFlag() As String
      Get
        Return _HandWarrantFlag
      End Get
      Set(value As String)
        _HandWarrantFlag = value
      End Set
    End Property
  End Class

  ''' <summary>
  ''' Parameters for SearchHANDWarrants. Unlike WarrantSearchParms, its getters return values as
  ''' stored, so only the constructor pads the district and expands the year.
  ''' </summary>
  Public Class HANDWarrantSearchParms
    Private Const SIZE As Integer = 43
    Private _warrantType As String
    Private _dist As String
    Private _FY As String
    Private _warrantFrom As String
    Private _warrantTo As String
    Private _dateFrom As Date
    Private _dateTo As Date
    Private _status As String

    Public Sub New()

    End Sub

    Public Sub New(ByVal warrantType As String, ByVal dist As String, ByVal fy As String, ByVal warrantFrom As String, ByVal warrantTo As String, ByVal paidFrom As Date, ByVal paidTo As Date, ByVal status As String)
      Me.WarrantType = warrantType
      Me.Dist = GetFixedLengthString(dist, 3, "0")
      Me.FY = modGlobal.getFullYear(fy)
      Me.WarrantFrom = warrantFrom
      Me.WarrantTo = warrantTo
      Me.DateFrom = paidFrom
      Me.DateTo = paidTo
      Me.Status = status
    End Sub

    Public Overrides Function toString() As String
      Dim xRESULT As New System.Text.StringBuilder(SIZE)

      With xRESULT
        .Append(WarrantType)
        .Append(Dist)
        .Append(FY)
        .Append(WarrantFrom)
        .Append(WarrantTo)
        .Append(modGlobal.getCCYYMMDDStringFromDate(Me.DateFrom))
        .Append(modGlobal.getCCYYMMDDStringFromDate(Me.DateTo))
        .Append(Status)
      End With

      Return xRESULT.ToString
    End Function

    Public Property DateFrom() As Date
      Get
        Return _dateFrom
      End Get
      Set(ByVal Value As Date)
        _dateFrom = Value
      End Set
    End Property

    Public Property DateTo() As Date
      Get
        Return _dateTo
      End Get
      Set(ByVal Value As Date)
        _dateTo = Value
      End Set
    End Property

    Public Property Dist() As String
      Get
        Return _dist
      End Get
      Set(ByVal Value As String)
        _dist = Value
      End Set
    End Property

    Public Property FY() As String
      Get
        Return _FY
      End Get
      Set(ByVal Value As String)
        _FY = Value
      End Set
    End Property

    Public Property Status() As String
      Get
        Return _status
      End Get
      Set(ByVal Value As String)
        _status = Value
      End Set
    End Property

    Public Property WarrantFrom() As String
      Get
        Return _warrantFrom
      End Get
      Set(ByVal Value As String)
        _warrantFrom = Value
      End Set
    End Property

    Public Property WarrantTo() As String
      Get
        Return _warrantTo
      End Get
      Set(ByVal Value As String)
        _warrantTo = Value
      End Set
    End Property

    Public Property WarrantType() As String
      Get
        Return _warrantType
      End Get
      Set(ByVal Value As String)
        _warrantType = Value
      End Set
    End Property


  End Class

  ''' <summary>
  ''' One warrant row plus client-side extras parsed from the characters after the row: the
  ''' period-end date, the cancel-pending and reissue-pending flags, and a Comment built from them.
  ''' </summary>
  Public Class WarrantRecord
    Implements ICloneable

    ''' <summary>
    ''' Computed once from the proxy's data type when the class is first used.
    ''' </summary>
    Public Shared ReadOnly WARRANTSIZE As Integer = TELTANORSystem.Databases.GLDSYS.WARRANT.GetSize(EntryPoint._MySocketProxy.ServerDataType)
    Public Shared ReadOnly SIZE As Integer = WarrantRecord.WARRANTSIZE

    Private _value As TELTANORSystem.Databases.GLDSYS.WARRANT
    Private _CancelPending As Boolean
    Private _ReissuePending As Boolean
    Private _PeriodEnd As Date
    Private _Comment As String

    ''' <summary>
    ''' Parse reads the extras and the row in separate Try blocks, so a bad tail does not stop the
    ''' row from parsing. A short string leaves Value at its empty default.
    ''' </summary>
    Public Shared Function Parse(theString As String) As WarrantRecord
      Dim xRESULT As New WarrantRecord
      Try
        ' The extras need 10 characters after the row: 8 for the CCYYMMDD period end, then one
        ' flag each for cancel and reissue, compared with "Y".
        If theString.Length >= WARRANTSIZE + 10 Then
          With xRESULT
            .PeriodEnd = modGlobal.getDateFromCCYYMMDDString(theString.Substring(WARRANTSIZE, 8))
            .CancelPending = theString.Substring(WARRANTSIZE + 8, 1) = "Y"
            .ReissuePending = theString.Substring(WARRANTSIZE + 9, 1) = "Y"
            ' Flags Y,Y give "Cancel/Reissue Pending", Y,N give "Cancel Pending", N,Y give
            ' "Reissue Pending", and anything else gives an empty Comment.
            If .CancelPending AndAlso .ReissuePending Then
              .Comment = "Cancel/Reissue Pending"
            ElseIf .CancelPending Then
              .Comment = "Cancel Pending"
            ElseIf .ReissuePending Then
              .Comment = "Reissue Pending"
            Else
              .Comment = ""
            End If

          End With
        Else
          xRESULT.Comment = ""
        End If
      Catch ex As Exception

      End Try
      Try
        With xRESULT
          ' An ArgumentOutOfRangeException from a short string and any other failure are swallowed
          ' alike, leaving Value as constructed.
          .Value = .Value.FromString(theString.Substring(0, WARRANTSIZE), EntryPoint._MySocketProxy.ServerDataType)
        End With

      Catch ex As ArgumentOutOfRangeException

      Catch ex As Exception

      End Try
      Return xRESULT
    End Function

    Public Function Clone() As Object Implements ICloneable.Clone
      Return MemberwiseClone()
    End Function

    Public Sub New()
      Me.Value = New TELTANORSystem.Databases.GLDSYS.WARRANT(Nothing)
    End Sub

    Public Property CancelPending() As Boolean
      Get
        Return _CancelPending
      End Get
      Set(ByVal Value As Boolean)
        _CancelPending = Value
      End Set
    End Property

    Public Property ReissuePending() As Boolean
      Get
        Return _ReissuePending
      End Get
      Set(ByVal Value As Boolean)
        _ReissuePending = Value
      End Set
    End Property

    Public Property PeriodEnd() As Date
      Get
        Return _PeriodEnd
      End Get
      Set(ByVal Value As Date)
        _PeriodEnd = Value
      End Set
    End Property

    Public Property Comment() As String
      Get
        Return _Comment
      End Get
      Set(ByVal Value As String)
        _Comment = Value
      End Set
    End Property


    Public Property Value() As TELTANORSystem.Databases.GLDSYS.WARRANT
      Get
        Return _value
      End Get
      Set(ByVal Value As TELTANORSystem.Databases.GLDSYS.WARRANT)
        _value = Value
      End Set
    End Property

  End Class

  ''' <summary>
  ''' Result holder for the warrant searches. Warrants is Nothing when a reply split into no pieces.
  ''' </summary>
  Public NotInheritable Class WarrantRecords
    Implements ICloneable
    Private _Warrants() As WarrantRecord

    Public Function Clone() As Object Implements System.ICloneable.Clone
      Return MemberwiseClone()
    End Function

    Public Property Warrants() As WarrantRecord()

      Get
        Return _Warrants
      End Get
      Set(ByVal Value As WarrantRecord())
        _Warrants = Value
      End Set
    End Property

  End Class

  ''' <summary>
  ''' Request record for VoidWarrant: year, warrant range and void date, ending with the fixed flag
  ''' U.
  ''' </summary>
  Public Class VoidWarrantParms
    Private Const SIZE As Integer = 27
    Private _FY As String
    Private _warrantFrom As String
    Private _warrantTo As String
    Private _voidDate As Date
    Private Const _VoidFlag As String = "U"
    Private _Count As Integer

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Number of warrants in the range, counting both ends; for example, "00000100" to "00000105"
    ''' gives 6. A non-numeric bound gives 0.
    ''' </summary>
    Friend ReadOnly Property Count() As Integer
      Get
        _Count = 0
        If IsNumeric(_warrantFrom) And IsNumeric(_warrantTo) Then
          _Count = (CInt(_warrantTo) - CInt(_warrantFrom)) + 1
        End If
        Return _Count
      End Get
    End Property
    Public Property FY() As String
      Get
        Return _FY
      End Get
      Set(ByVal Value As String)
        _FY = Value
      End Set
    End Property

    Public Property WarrantFrom() As String
      Get
        Return _warrantFrom
      End Get
      Set(ByVal Value As String)
        _warrantFrom = Value
      End Set
    End Property

    Public Property WarrantTo() As String
      Get
        Return _warrantTo
      End Get
      Set(ByVal Value As String)
        _warrantTo = Value
      End Set
    End Property

    Public Property VoidDate() As Date
      Get
        Return _voidDate
      End Get
      Set(ByVal Value As Date)
        _voidDate = Value
      End Set
    End Property

    ''' <summary>
    ''' SIZE 27 is 4 + 8 + 8 + 6 + 1 for a four-character year and a six-character MMDDYY date. The
    ''' void date goes out as MMDDYY, whereas the other requests use CCYYMMDD.
    ''' </summary>
    Public Overrides Function toString() As String
      Dim xRESULT As New System.Text.StringBuilder(SIZE)

      With xRESULT
        .Append(modGlobal.getFullYear(Me.FY))
        .Append(GetFixedLengthString(Me.WarrantFrom, 8, "0"))
        .Append(GetFixedLengthString(Me.WarrantTo, 8, "0"))
        .Append(modGlobal.getMMDDYYDateFromDate(Me.VoidDate))
        .Append(_VoidFlag)
      End With

      Return xRESULT.ToString
    End Function

  End Class

  ''' <summary>
  ''' Outcome of VoidWarrant. AsString, not ToString, formats it and takes the count from the
  ''' caller.
  ''' </summary>
  Public Class VoidWarrantResponse

    Private _isOK As Boolean = False
    Private _msg As String = Nothing

    Private Sub New()
    End Sub

    Public Sub New(ByVal ok As Boolean, ByVal msg As String)
      IsOK = ok
      Me.Msg = msg
    End Sub

    Public Property IsOK() As Boolean
      Get
        Return _isOK
      End Get
      Set(ByVal Value As Boolean)
        _isOK = Value
      End Set
    End Property

    Public Property Msg() As String
      Get
        Return _msg
      End Get
      Set(ByVal Value As String)
        _msg = Value
      End Set
    End Property

    Public Function AsString(Optional ByVal count As Integer = 0) As String
      Dim res As String = Nothing
      If IsOK Then
        ' The singular form is used only for exactly 1; 0 and all other counts read "Warrants".
        ' For example, AsString(6) gives "6 Warrants successfully voided".
        If count = 1 Then
          res = count.ToString + " Warrant successfully voided"
        Else
          res = count.ToString + " Warrants successfully voided"
        End If
      Else
        res = "Failed to void warrants. (" + Msg + ")"
      End If
      Return res
    End Function

  End Class

  ''' <summary>
  ''' Request record for VerifyWarrant in the same 27-character frame as VoidWarrantParms: six
  ''' spaces stand where the void date goes, and the flag is V.
  ''' </summary>
  Public Class VerifyWarrantParms
    Private Const SIZE As Integer = 27
    Private _FY As String
    Private _warrantFrom As String
    Private _warrantTo As String
    Private Const _VoidSpace As String = "      "
    Private Const _VoidFlag As String = "V"


    Public Sub New()

    End Sub

    Public Property FY() As String
      Get
        Return _FY
      End Get
      Set(ByVal Value As String)
        _FY = Value
      End Set
    End Property

    Public Property WarrantFrom() As String
      Get
        Return _warrantFrom
      End Get
      Set(ByVal Value As String)
        _warrantFrom = Value
      End Set
    End Property

    Public Property WarrantTo() As String
      Get
        Return _warrantTo
      End Get
      Set(ByVal Value As String)
        _warrantTo = Value
      End Set
    End Property

    Public Overrides Function toString() As String
      Dim xRESULT As New System.Text.StringBuilder(SIZE)

      With xRESULT
        .Append(modGlobal.getFullYear(Me.FY))
        .Append(GetFixedLengthString(Me.WarrantFrom, 8, "0"))
        .Append(GetFixedLengthString(Me.WarrantTo, 8, "0"))
        .Append(_VoidSpace)
        .Append(_VoidFlag)
      End With

      Return xRESULT.ToString
    End Function

  End Class

  ''' <summary>
  ''' WarrantFound True means the server found a warrant that blocks voiding, and Msg then carries
  ''' the reason.
  ''' </summary>
  Public Class VerifyWarrantResponse

    Private _WarrantFound As Boolean = False
    Private _msg As String = Nothing

    Private Sub New()
    End Sub

    Public Sub New(ByVal WarrFound As Boolean, ByVal msg As String)
      WarrantFound = WarrFound
      Me.Msg = msg
    End Sub

    Public Property WarrantFound() As Boolean
      Get
        Return _WarrantFound
      End Get
      Set(ByVal Value As Boolean)
        _WarrantFound = Value
      End Set
    End Property

    Public Property Msg() As String
      Get
        Return _msg
      End Get
      Set(ByVal Value As String)
        _msg = Value
      End Set
    End Property

    Public Overrides Function toString() As String
      Dim res As String = Nothing
      If WarrantFound Then
        res = "Cannot void warrants.  " + Msg
      Else
        res = "OK to void warrants"
      End If

      Return res
    End Function

  End Class

  ''' <summary>
  ''' Request record for GetWarrantExists: district zero-filled to 3, year from getFullYear, warrant
  ''' number zero-filled to 8.
  ''' </summary>
  Public Class WarrantExistsParms
    Private Const _C_DI_LEN As Integer = 3
    Private Const _C_FY_LEN As Integer = 4
    Private Const _C_WRNO_LEN As Integer = 8
    Private _Di As String
    Private _Fy As String
    Private _WrNo As String

    Public Sub New()
      _Di = ""
      _Fy = ""
      _WrNo = ""
    End Sub
    Public Property Di() As String
      Get
        Return GetFixedLengthString(Trim(_Di), _C_DI_LEN, "0")
      End Get
      Set(ByVal Value As String)
        _Di = Value
      End Set
    End Property
    Public Property Fy() As String
      Get
        ' Unlike the other getters, this one does not trim the year before getFullYear.
        Return getFullYear(_Fy)
      End Get
      Set(ByVal Value As String)
        _Fy = Value
      End Set
    End Property
    Public Property WrNo() As String
      Get
        Return GetFixedLengthString(Trim(_WrNo), _C_WRNO_LEN, "0")
      End Get
      Set(ByVal Value As String)
        _WrNo = Value
      End Set
    End Property
    Public Function AsString() As String
      Dim xRESULT As New System.Text.StringBuilder()
      xRESULT.Append(Di)
      xRESULT.Append(Fy)
      xRESULT.Append(WrNo)
      Return xRESULT.ToString
    End Function
  End Class

  ''' <summary>
  ''' Settings record returned by InitializeWarrants and filled by FromString from a 103-character
  ''' reply. The reply holds five 10-character options, three 14-character names, two 4-character
  ''' names, a 2-character format and a 1-character flag (50 + 42 + 4 + 4 + 2 + 1).
  ''' </summary>
  Public Class InitWarr
    Private Const _C_PROG_OPTION_00PHCAT1_1_LEN As Integer = 10
    Private Const _C_PROG_OPTION_00PHCAT1_2_LEN As Integer = 10
    Private Const _C_PROG_OPTION_00PHCAT1_3_LEN As Integer = 10
    Private Const _C_PROG_OPTION_00PHCAT1_4_LEN As Integer = 10
    Private Const _C_PROG_OPTION_00PHCAT1_5_LEN As Integer = 10
    Private Const _C_RFU_NAME_1_LEN As Integer = 14
    Private Const _C_RFU_NAME_2_LEN As Integer = 14
    Private Const _C_RFU_NAME_3_LEN As Integer = 14
    Private Const _C_R1_NAME_LEN As Integer = 4
    Private Const _C_R2_NAME_LEN As Integer = 4
    Private Const _C_JCW_CPIRFMT_LEN As Integer = 2
    Private Const _C_NEW_CA_RET_FLAG_LEN As Integer = 1

    Private _PROG_OPTION_00PHCAT1_1 As String = ""
    Private _PROG_OPTION_00PHCAT1_2 As String = ""
    Private _PROG_OPTION_00PHCAT1_3 As String = ""
    Private _PROG_OPTION_00PHCAT1_4 As String = ""
    Private _PROG_OPTION_00PHCAT1_5 As String = ""
    Private _rfu_name_1 As String = ""
    Private _rfu_name_2 As String = ""
    Private _rfu_name_3 As String = ""
    Private _r1_name As String = ""
    Private _r2_name As String = ""
    Private _jcw_cpirfmt As String = ""
    Private _new_ca_ret_flag As String = ""
    ''' <summary>
    ''' Length drives FromString's length check and can be set. Changing it without changing the
    ''' field widths makes every reply fail the check.
    ''' </summary>
    Private _Length As Integer = 103
    Private Const _C_DI_LEN As Integer = 3
    Private Const _C_FY_LEN As Integer = 4
    Private _Di As String = ""
    Private _Fy As String = ""
    Private _Valid As Boolean
    Private _ErrMsg As String = ""

    Public Property ErrMsg As String
      Get
        Return _ErrMsg
      End Get
      Set(value As String)
        _ErrMsg = value
      End Set
    End Property

    ''' <summary>
    ''' True only after a successful FromString; a new instance or a failure reply leaves it False.
    ''' </summary>
    Public ReadOnly Property Valid() As Boolean
      Get
        Return _Valid
      End Get
    End Property

    ''' <summary>
    ''' Di and Fy are not part of the reply layout that FromString reads.
    ''' </summary>
    Public Property Di() As String
      Get
        Return GetFixedLengthString(Trim(_Di), _C_DI_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _Di = Value
      End Set
    End Property

    Public Property Fy() As String
      Get
        Return GetFixedLengthString(Trim(_Fy), _C_FY_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _Fy = Value
      End Set
    End Property

    Public Property Length() As Integer
      Get
        Return _Length
      End Get
      Set(value As Integer)
        _Length = value
      End Set
    End Property
    Public Property PROG_OPTION_00PHCAT1_1() As String
      Get
        Return GetFixedLengthString(Trim(_PROG_OPTION_00PHCAT1_1), _C_PROG_OPTION_00PHCAT1_1_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _PROG_OPTION_00PHCAT1_1 = Value
      End Set
    End Property
    Public Property PROG_OPTION_00PHCAT1_2() As String
      Get
        Return GetFixedLengthString(Trim(_PROG_OPTION_00PHCAT1_2), _C_PROG_OPTION_00PHCAT1_2_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _PROG_OPTION_00PHCAT1_2 = Value
      End Set
    End Property
    Public Property PROG_OPTION_00PHCAT1_3() As String
      Get
        Return GetFixedLengthString(Trim(_PROG_OPTION_00PHCAT1_3), _C_PROG_OPTION_00PHCAT1_3_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _PROG_OPTION_00PHCAT1_3 = Value
      End Set
    End Property
    Public Property PROG_OPTION_00PHCAT1_4() As String
      Get
        Return GetFixedLengthString(Trim(_PROG_OPTION_00PHCAT1_4), _C_PROG_OPTION_00PHCAT1_4_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _PROG_OPTION_00PHCAT1_4 = Value
      End Set
    End Property
    Public Property PROG_OPTION_00PHCAT1_5() As String
      Get
        Return GetFixedLengthString(Trim(_PROG_OPTION_00PHCAT1_5), _C_PROG_OPTION_00PHCAT1_5_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _PROG_OPTION_00PHCAT1_5 = Value
      End Set
    End Property
    Public Property rfu_name_1() As String
      Get
        Return GetFixedLengthString(Trim(_rfu_name_1), _C_RFU_NAME_1_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _rfu_name_1 = Value
      End Set
    End Property
    Public Property rfu_name_2() As String
      Get
        Return GetFixedLengthString(Trim(_rfu_name_2), _C_RFU_NAME_2_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _rfu_name_2 = Value
      End Set
    End Property
    Public Property rfu_name_3() As String
      Get
        Return GetFixedLengthString(Trim(_rfu_name_3), _C_RFU_NAME_3_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _rfu_name_3 = Value
      End Set
    End Property
    Public Property r1_name() As String
      Get
        Return GetFixedLengthString(Trim(_r1_name), _C_R1_NAME_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _r1_name = Value
      End Set
    End Property
    Public Property r2_name() As String
      Get
        Return GetFixedLengthString(Trim(_r2_name), _C_R2_NAME_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _r2_name = Value
      End Set
    End Property
    Public Property jcw_cpirfmt() As String
      Get
        Return GetFixedLengthString(Trim(_jcw_cpirfmt), _C_JCW_CPIRFMT_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _jcw_cpirfmt = Value
      End Set
    End Property
    Public Property new_ca_ret_flag() As String
      Get
        Return GetFixedLengthString(Trim(_new_ca_ret_flag), _C_NEW_CA_RET_FLAG_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _new_ca_ret_flag = Value
      End Set
    End Property

    ''' <summary>
    ''' Fills this instance in place from the fixed layout and returns it.
    ''' </summary>
    Public Function FromString(s As String) As InitWarr

      ' A Nothing input is treated as 103 spaces, so every field comes out blank yet Valid becomes
      ' True.
      If s Is Nothing Then
        s = Space(Length)
      End If
      ' Any other length returns Nothing without changing the instance.
      If s.Length <> Length Then
        Return Nothing
      End If
      ' Mid is 1-based, so the offset starts at 1 and advances by each field's width: 1, 11, 21,
      ' 31, 41, 51, 65, 79, 93, 97, 101, 103.
      Dim offset As Integer = 1
      Me.PROG_OPTION_00PHCAT1_1 = Mid(s, offset, _C_PROG_OPTION_00PHCAT1_1_LEN)
      offset = offset + _C_PROG_OPTION_00PHCAT1_1_LEN
      Me.PROG_OPTION_00PHCAT1_2 = Mid(s, offset, _C_PROG_OPTION_00PHCAT1_2_LEN)
      offset = offset + _C_PROG_OPTION_00PHCAT1_2_LEN
      Me.PROG_OPTION_00PHCAT1_3 = Mid(s, offset, _C_PROG_OPTION_00PHCAT1_3_LEN)
      offset = offset + _C_PROG_OPTION_00PHCAT1_3_LEN
      Me.PROG_OPTION_00PHCAT1_4 = Mid(s, offset, _C_PROG_OPTION_00PHCAT1_4_LEN)
      offset = offset + _C_PROG_OPTION_00PHCAT1_4_LEN
      Me.PROG_OPTION_00PHCAT1_5 = Mid(s, offset, _C_PROG_OPTION_00PHCAT1_5_LEN)
      offset = offset + _C_PROG_OPTION_00PHCAT1_5_LEN
      Me.rfu_name_1 = Mid(s, offset, _C_RFU_NAME_1_LEN)
      offset = offset + _C_RFU_NAME_1_LEN
      Me.rfu_name_2 = Mid(s, offset, _C_RFU_NAME_2_LEN)
      offset = offset + _C_RFU_NAME_2_LEN
      Me.rfu_name_3 = Mid(s, offset, _C_RFU_NAME_3_LEN)
      offset = offset + _C_RFU_NAME_3_LEN
      Me.r1_name = Mid(s, offset, _C_R1_NAME_LEN)
      offset = offset + _C_R1_NAME_LEN
      Me.r2_name = Mid(s, offset, _C_R2_NAME_LEN)
      offset = offset + _C_R2_NAME_LEN
      Me.jcw_cpirfmt = Mid(s, offset, _C_JCW_CPIRFMT_LEN)
      offset = offset + _C_JCW_CPIRFMT_LEN
      Me.new_ca_ret_flag = Mid(s, offset, _C_NEW_CA_RET_FLAG_LEN)
      offset = offset + _C_NEW_CA_RET_FLAG_LEN
      _Valid = True
      FromString = Me

    End Function

  End Class

  ''' <summary>
  ''' Everything GetWARPYHUpdate sends: account lines and voluntary deductions for a calculation, or
  ''' a warrant record and retirement info for an update, plus the computed amounts that travel in
  ''' both directions.
  ''' </summary>
  Public Class WARPYHUpdate
    Private _RetirementInfo As WARPYHRetirementInfo
    Private _AccountLines() As WARPYHAccountLine
    Private _VolDeds() As WARPYHVolDed
    Private _WarrantRec As WarrantRecord
    Private _ComputedAmounts As WARPYHComputedAmounts
    Private _CalculateOnly As Boolean

    ''' <summary>
    ''' Selects the path in GetWARPYHUpdate: True sends the calculation inputs and returns amounts,
    ''' False sends the warrant and retirement records.
    ''' </summary>
    Public Property CalculateOnly() As Boolean
      Get
        Return _CalculateOnly
      End Get
      Set(value As Boolean)
        _CalculateOnly = value
      End Set
    End Property
    Public Property RetirementInfo() As WARPYHRetirementInfo
      Get
        Return _RetirementInfo
      End Get
      Set(value As WARPYHRetirementInfo)
        _RetirementInfo = value
      End Set
    End Property

    Public Property AccountLines() As WARPYHAccountLine()
      Get
        Return _AccountLines
      End Get
      Set(value As WARPYHAccountLine())
        _AccountLines = value
      End Set
    End Property

    Public Property VolDeds() As WARPYHVolDed()
      Get
        Return _VolDeds
      End Get
      Set(value As WARPYHVolDed())
        _VolDeds = value
      End Set
    End Property

    Public Property WarrantRec As WarrantRecord
      Get
        Return _WarrantRec
      End Get
      Set(value As WarrantRecord)
        _WarrantRec = value
      End Set
    End Property

    Public Property ComputedAmounts As WARPYHComputedAmounts
      Get
        Return _ComputedAmounts
      End Get
      Set(value As WARPYHComputedAmounts)
        _ComputedAmounts = value
      End Set
    End Property

  End Class

  ''' <summary>
  ''' Retirement record sent after the computed amounts in the update stage of GetWARPYHUpdate.
  ''' </summary>
  Public Class WARPYHRetirementInfo
    Private Const _C_SSN_LEN As Integer = 9
    Private Const _C_PERIODEND_LEN As Integer = 8
    Private Const _C_EFFECTIVEYEAR_LEN As Integer = 2
    Private Const _C_EFFECTIVEQUARTER_LEN As Integer = 1
    Private Const _C_PAYLOCATION_LEN As Integer = 4
    Private Const _C_CALCRETFLAG_LEN As Integer = 1
    Private Const _C_CREATERETFLAG_LEN As Integer = 1

    Private Const _C_DEFAULTREPORTYEAR_LEN As Integer = 2
    Private Const _C_DEFAULTREPORTMONTH_LEN As Integer = 2
    Private Const _C_SERVICEBEGINNING_LEN As Integer = 8
    Private Const _C_SERVICEENDING_LEN As Integer = 8
    Private Const _C_SERVICEPERIOD_LEN As Integer = 4
    Private Const _C_TAXCALCTYPE_LEN As Integer = 1
    Private Const _C_TAXANNUALFACTOR_LEN As Integer = 2
    ''' <summary>
    ''' The widths sum to 53: 9+8+2+1+4+1+1+2+2+8+8+4+1+2.
    ''' </summary>
    Private Const LENGTH As Integer = 53
    Private _Ssn As String = ""
    Private _PeriodEnd As String = ""
    Private _EffectiveYear As String = ""
    Private _EffectiveQuarter As String = ""
    Private _PayLocation As String = ""
    Private _CalcRetFlag As String = ""
    Private _CreateRetFlag As String = ""
    Private _DefaultReportYear As String = ""
    Private _DefaultReportMonth As String = ""
    Private _ServiceBeginning As String = ""
    Private _ServiceEnding As String = ""
    Private _ServicePeriod As String = ""
    Private _TaxCalcType As String = ""
    Private _TaxAnnualFactor As String = ""

    Public Property Ssn() As String
      Get
        Return GetFixedLengthString(Trim(_Ssn), _C_SSN_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _Ssn = Value
      End Set
    End Property

    Public Property PeriodEnd() As String
      Get
        Return GetFixedLengthString(Trim(_PeriodEnd), _C_PERIODEND_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _PeriodEnd = Value
      End Set
    End Property

    ''' <summary>
    ''' Date view of PeriodEnd. The setter stores an empty string for a zero date instead of
    ''' formatting it.
    ''' </summary>
    Public Property PeriodEndDate() As Date
      Get
        Return getDateFromCCYYMMDDString(_PeriodEnd)
      End Get
      Set(ByVal Value As Date)
        If isZeroDate(Value) Then
          _PeriodEnd = ""
        Else
          _PeriodEnd = getCCYYMMDDStringFromDate(Value)
        End If
      End Set
    End Property

    Public Property EffectiveYear() As String
      Get
        Return GetFixedLengthString(Trim(_EffectiveYear), _C_EFFECTIVEYEAR_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _EffectiveYear = Value
      End Set
    End Property

    Public Property EffectiveQuarter() As String
      Get
        Return GetFixedLengthString(Trim(_EffectiveQuarter), _C_EFFECTIVEQUARTER_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _EffectiveQuarter = Value
      End Set
    End Property

    Public Property PayLocation() As String
      Get
        Return GetFixedLengthString(Trim(_PayLocation), _C_PAYLOCATION_LEN, "0")
      End Get
      Set(ByVal Value As String)
        _PayLocation = Value
      End Set
    End Property

    Public Property CalcRetFlag() As String
      Get
        Return GetFixedLengthString(Trim(_CalcRetFlag), _C_CALCRETFLAG_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _CalcRetFlag = Value
      End Set
    End Property

    Public Property CreateRetFlag() As String
      Get
        Return GetFixedLengthString(Trim(_CreateRetFlag), _C_CREATERETFLAG_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _CreateRetFlag = Value
      End Set
    End Property

    Public Property DefaultReportYear() As String
      Get
        Return GetFixedLengthString(Trim(_DefaultReportYear), _C_DEFAULTREPORTYEAR_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _DefaultReportYear = Value
      End Set
    End Property

    Public Property DefaultReportMonth() As String
      Get
        Return GetFixedLengthString(Trim(_DefaultReportMonth), _C_DEFAULTREPORTMONTH_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _DefaultReportMonth = Value
      End Set
    End Property

    Public Property ServiceBeginning() As String
      Get
        Return GetFixedLengthString(Trim(_ServiceBeginning), _C_SERVICEBEGINNING_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _ServiceBeginning = Value
      End Set
    End Property

    Public Property ServiceEnding() As String
      Get
        Return GetFixedLengthString(Trim(_ServiceEnding), _C_SERVICEENDING_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _ServiceEnding = Value
      End Set
    End Property

    Public Property ServiceBeginningDate() As Date
      Get
        Return getDateFromCCYYMMDDString(_ServiceBeginning)
      End Get
      Set(ByVal Value As Date)
        If isZeroDate(Value) Then
          _ServiceBeginning = ""
        Else
          _ServiceBeginning = getCCYYMMDDStringFromDate(Value)
        End If
      End Set
    End Property

    Public Property ServiceEndingDate() As Date
      Get
        Return getDateFromCCYYMMDDString(_ServiceEnding)
      End Get
      Set(ByVal Value As Date)
        If isZeroDate(Value) Then
          _ServiceEnding = ""
        Else
          _ServiceEnding = getCCYYMMDDStringFromDate(Value)
        End If
      End Set
    End Property

    Public Property ServicePeriod() As String
      Get
        Return GetFixedLengthString(Trim(_ServicePeriod), _C_SERVICEPERIOD_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _ServicePeriod = Value
      End Set
    End Property

    Public Property TaxCalcType() As String
      Get
        Return GetFixedLengthString(Trim(_TaxCalcType), _C_TAXCALCTYPE_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _TaxCalcType = Value
      End Set
    End Property

    Public Property TaxAnnualFactor() As String
      Get
        Return GetFixedLengthString(Trim(_TaxAnnualFactor), _C_TAXANNUALFACTOR_LEN, "0")
      End Get
      Set(ByVal Value As String)
        _TaxAnnualFactor = Value
      End Set
    End Property

    Public Function AsString() As String
      Dim xRESULT As New System.Text.StringBuilder()
      xRESULT.Append(Ssn)
      xRESULT.Append(PeriodEnd)
      xRESULT.Append(EffectiveYear)
      xRESULT.Append(EffectiveQuarter)
      xRESULT.Append(PayLocation)
      xRESULT.Append(CalcRetFlag)
      xRESULT.Append(CreateRetFlag)
      xRESULT.Append(DefaultReportYear)
      xRESULT.Append(DefaultReportMonth)
      xRESULT.Append(ServiceBeginning)
      xRESULT.Append(ServiceEnding)
      xRESULT.Append(ServicePeriod)
      xRESULT.Append(TaxCalcType)
      xRESULT.Append(TaxAnnualFactor)
      Return xRESULT.ToString
    End Function
    ''' <summary>
    ''' Same parsing rules as InitWarr.FromString, for 53 characters, except that no validity flag
    ''' is set.
    ''' </summary>
    Public Function FromString(s As String) As WARPYHRetirementInfo

      If s Is Nothing Then
        s = Space(LENGTH)
      End If
      If s.Length <> LENGTH Then
        Return Nothing
      End If
      Dim offset As Integer = 1
      Me.Ssn = Mid(s, offset, _C_SSN_LEN)
      offset = offset + _C_SSN_LEN
      Me.PeriodEnd = Mid(s, offset, _C_PERIODEND_LEN)
      offset = offset + _C_PERIODEND_LEN
      Me.EffectiveYear = Mid(s, offset, _C_EFFECTIVEYEAR_LEN)
      offset = offset + _C_EFFECTIVEYEAR_LEN
      Me.EffectiveQuarter = Mid(s, offset, _C_EFFECTIVEQUARTER_LEN)
      offset = offset + _C_EFFECTIVEQUARTER_LEN
      Me.PayLocation = Mid(s, offset, _C_PAYLOCATION_LEN)
      offset = offset + _C_PAYLOCATION_LEN
      Me.CalcRetFlag = Mid(s, offset, _C_CALCRETFLAG_LEN)
      offset = offset + _C_CALCRETFLAG_LEN
      Me.CreateRetFlag = Mid(s, offset, _C_CREATERETFLAG_LEN)
      offset = offset + _C_CREATERETFLAG_LEN
      Me.DefaultReportYear = Mid(s, offset, _C_DEFAULTREPORTYEAR_LEN)
      offset = offset + _C_DEFAULTREPORTYEAR_LEN
      Me.DefaultReportMonth = Mid(s, offset, _C_DEFAULTREPORTMONTH_LEN)
      offset = offset + _C_DEFAULTREPORTMONTH_LEN
      Me.ServiceBeginning = Mid(s, offset, _C_SERVICEBEGINNING_LEN)
      offset = offset + _C_SERVICEBEGINNING_LEN
      Me.ServiceEnding = Mid(s, offset, _C_SERVICEENDING_LEN)
      offset = offset + _C_SERVICEENDING_LEN
      Me.ServicePeriod = Mid(s, offset, _C_SERVICEPERIOD_LEN)
      offset = offset + _C_SERVICEPERIOD_LEN
      Me.TaxCalcType = Mid(s, offset, _C_TAXCALCTYPE_LEN)
      offset = offset + _C_TAXCALCTYPE_LEN
      Me.TaxAnnualFactor = Mid(s, offset, _C_TAXANNUALFACTOR_LEN)
      offset = offset + _C_TAXANNUALFACTOR_LEN

      FromString = Me

    End Function
  End Class

  ''' <summary>
  ''' One account line for the calculation stage. The widths sum to 125, the Length used to size the
  ''' send buffer.
  ''' </summary>
  Public Class WARPYHAccountLine
    Private Const _C_ACCTCLASS_LEN As Integer = 50
    Private Const _C_RATE_LEN As Integer = 11
    Private Const _C_RATETYPE_LEN As Integer = 1
    Private Const _C_UNITS_LEN As Integer = 6
    Private Const _C_PAYTYPE_LEN As Integer = 4
    Private Const _C_STADED_LEN As Integer = 6
    Private Const _C_SUICODE_LEN As Integer = 1
    Private Const _C_PAYSCHEDULE_LEN As Integer = 6
    Private Const _C_RETBASE_LEN As Integer = 13
    Private Const _C_RETEDIT_ACPCCC_LEN As Integer = 6
    Private Const _C_RPTYR_LEN As Integer = 2
    Private Const _C_RPTMO_LEN As Integer = 2
    Private Const _C_PERSBEG_LEN As Integer = 6
    Private Const _C_PERSEND_LEN As Integer = 6
    Private Const _C_WORKSCHEDULE_LEN As Integer = 4
    Private Const _C_TWINFLAG_LEN As Integer = 1
    Private Const _LENGTH As Integer = 125

    Private _AcctClass As String = ""
    Private _Rate As String = ""
    Private _RateType As String = ""
    Private _Units As String = ""
    Private _PayType As String = ""
    Private _StaDed As String = ""
    Private _SUICode As String = ""
    Private _PaySchedule As String = ""
    Private _RetBase As String = ""
    Private _RetEdit_ACPCCC As String = ""
    Private _RptYr As String = ""
    Private _RptMo As String = ""
    Private _PERSBeg As String = ""
    Private _PERSEnd As String = ""
    Private _WorkSchedule As String = ""
    Private _TwinFlag As String = ""

    Public Shared ReadOnly Property Length() As Integer
      Get
        Return _LENGTH
      End Get
    End Property
    Public Property AcctClass() As String
      Get
        Return GetFixedLengthString(Trim(_AcctClass), _C_ACCTCLASS_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _AcctClass = Value
      End Set
    End Property

    ''' <summary>
    ''' Rate, Units and RetBase pass no fourth argument to GetFixedLengthString, unlike the text
    ''' fields; RptYr and RptMo are zero-filled.
    ''' </summary>
    Public Property Rate() As String
      Get
        Return GetFixedLengthString(Trim(_Rate), _C_RATE_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _Rate = Value
      End Set
    End Property

    Public Property RateType() As String
      Get
        Return GetFixedLengthString(Trim(_RateType), _C_RATETYPE_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _RateType = Value
      End Set
    End Property

    Public Property Units() As String
      Get
        Return GetFixedLengthString(Trim(_Units), _C_UNITS_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _Units = Value
      End Set
    End Property

    Public Property PayType() As String
      Get
        Return GetFixedLengthString(Trim(_PayType), _C_PAYTYPE_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _PayType = Value
      End Set
    End Property

    Public Property StaDed() As String
      Get
        Return GetFixedLengthString(Trim(_StaDed), _C_STADED_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _StaDed = Value
      End Set
    End Property

    Public Property SUICode() As String
      Get
        Return GetFixedLengthString(Trim(_SUICode), _C_SUICODE_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _SUICode = Value
      End Set
    End Property


    Public Property PaySchedule() As String
      Get
        Return GetFixedLengthString(Trim(_PaySchedule), _C_PAYSCHEDULE_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _PaySchedule = Value
      End Set
    End Property

    Public Property RetBase() As String
      Get
        Return GetFixedLengthString(Trim(_RetBase), _C_RETBASE_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _RetBase = Value
      End Set
    End Property

    Public Property RetEdit_ACPCCC() As String
      Get
        Return GetFixedLengthString(Trim(_RetEdit_ACPCCC), _C_RETEDIT_ACPCCC_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _RetEdit_ACPCCC = Value
      End Set
    End Property

    Public Property RptYr() As String
      Get
        Return GetFixedLengthString(Trim(_RptYr), _C_RPTYR_LEN, "0")
      End Get
      Set(ByVal Value As String)
        _RptYr = Value
      End Set
    End Property

    Public Property RptMo() As String
      Get
        Return GetFixedLengthString(Trim(_RptMo), _C_RPTMO_LEN, "0")
      End Get
      Set(ByVal Value As String)
        _RptMo = Value
      End Set
    End Property

    Public Property PERSBeg() As String
      Get
        Return GetFixedLengthString(Trim(_PERSBeg), _C_PERSBEG_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _PERSBeg = Value
      End Set
    End Property

    Public Property PERSEnd() As String
      Get
        Return GetFixedLengthString(Trim(_PERSEnd), _C_PERSEND_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _PERSEnd = Value
      End Set
    End Property

    Public Property WorkSchedule() As String
      Get
        Return GetFixedLengthString(Trim(_WorkSchedule), _C_WORKSCHEDULE_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _WorkSchedule = Value
      End Set
    End Property

    Public Property TwinFlag() As String
      Get
        Return GetFixedLengthString(Trim(_TwinFlag), _C_TWINFLAG_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _TwinFlag = Value
      End Set
    End Property

    Public Function AsString() As String
      Dim xRESULT As New System.Text.StringBuilder()
      xRESULT.Append(AcctClass)
      xRESULT.Append(Rate)
      xRESULT.Append(RateType)
      xRESULT.Append(Units)
      xRESULT.Append(PayType)
      xRESULT.Append(StaDed)
      xRESULT.Append(SUICode)
      xRESULT.Append(PaySchedule)
      xRESULT.Append(RetBase)
      xRESULT.Append(RetEdit_ACPCCC)
      xRESULT.Append(RptYr)
      xRESULT.Append(RptMo)
      xRESULT.Append(PERSBeg)
      xRESULT.Append(PERSEnd)
      xRESULT.Append(WorkSchedule)
      xRESULT.Append(TwinFlag)
      Return xRESULT.ToString
    End Function
  End Class

  ''' <summary>
  ''' Voluntary deduction line: code 4, employee amount 9, employer amount 9, flag 1, 23 characters
  ''' in all, the figure GetWARPYHUpdate uses to size its buffer.
  ''' </summary>
  Public Class WARPYHVolDed
    Private Const _C_VOLDEDCODE_LEN As Integer = 4
    Private Const _C_EMPLOYEEAMOUNT_LEN As Integer = 9
    Private Const _C_EMPLOYERAMOUNT_LEN As Integer = 9
    Private Const _C_SUBJECTIVITYFLAG_LEN As Integer = 1
    Private Const LENGTH As Integer = 23
    Private _VolDedCode As String = ""
    Private _EmployeeAmount As String = ""
    Private _EmployerAmount As String = ""
    Private _SubjectivityFlag As String = ""

    Public Property VolDedCode() As String
      Get
        Return GetFixedLengthString(Trim(_VolDedCode), _C_VOLDEDCODE_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _VolDedCode = Value
      End Set
    End Property

    Public Property EmployeeAmount() As String
      Get
        Return GetFixedLengthString(Trim(_EmployeeAmount), _C_EMPLOYEEAMOUNT_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _EmployeeAmount = Value
      End Set
    End Property

    Public Property EmployerAmount() As String
      Get
        Return GetFixedLengthString(Trim(_EmployerAmount), _C_EMPLOYERAMOUNT_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _EmployerAmount = Value
      End Set
    End Property

    Public Property SubjectivityFlag() As String
      Get
        Return GetFixedLengthString(Trim(_SubjectivityFlag), _C_SUBJECTIVITYFLAG_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _SubjectivityFlag = Value
      End Set
    End Property

    Public Function AsString() As String
      Dim xRESULT As New System.Text.StringBuilder()
      xRESULT.Append(VolDedCode)
      xRESULT.Append(EmployeeAmount)
      xRESULT.Append(EmployerAmount)
      xRESULT.Append(SubjectivityFlag)
      Return xRESULT.ToString
    End Function
  End Class

  ''' <summary>
  ''' Amounts computed by the server: 42 fields of 13 characters each, plus four key fields (DiNo,
  ''' RetCalcFlag, DatePeriodEnd, Ssn) used only to build the 21-character calculation request.
  ''' </summary>
  Public Class WARPYHComputedAmounts
    Private Const _C_REGULARGROSS_LEN As Integer = 13
    Private Const _C_FEDERALGROSS_LEN As Integer = 13
    Private Const _C_CETAGROSS_LEN As Integer = 13
    Private Const _C_EXEMPTGROSS_LEN As Integer = 13
    Private Const _C_TOTAL_LEN As Integer = 13
    Private Const _C_NTX_LEN As Integer = 13
    Private Const _C_TSA_LEN As Integer = 13
    Private Const _C_IMPUTED_LEN As Integer = 13
    Private Const _C_STRS_TS_LEN As Integer = 13
    Private Const _C_PERS_TS_LEN As Integer = 13
    Private Const _C_TAX_LEN As Integer = 13
    Private Const _C_OASDI_LEN As Integer = 13
    Private Const _C_MEDI_LEN As Integer = 13
    Private Const _C_SDI_LEN As Integer = 13
    Private Const _C_FEDERALTAX_LEN As Integer = 13
    Private Const _C_STATETAX_LEN As Integer = 13
    Private Const _C_COUNTYTAX_LEN As Integer = 13
    Private Const _C_OASDI2_LEN As Integer = 13
    Private Const _C_MEDICARE2_LEN As Integer = 13
    Private Const _C_SDI2_LEN As Integer = 13
    Private Const _C_SURVIVEBEN_LEN As Integer = 13
    Private Const _C_PERS_LEN As Integer = 13
    Private Const _C_STRS_LEN As Integer = 13
    Private Const _C_MISCDEDUCTS_LEN As Integer = 13
    Private Const _C_ADVANCEEIC_LEN As Integer = 13
    Private Const _C_NETPAY_LEN As Integer = 13
    Private Const _C_CARALLOWANCE_LEN As Integer = 13
    Private Const _C_EMPLOYERPAIDSTRS_LEN As Integer = 13
    Private Const _C_EMPLOYERPAIDPERS_LEN As Integer = 13
    Private Const _C_DEFERREDCOMP_LEN As Integer = 13
    Private Const _C_CAT_1_LEN As Integer = 13
    Private Const _C_CAT_2_LEN As Integer = 13
    Private Const _C_CAT_3_LEN As Integer = 13
    Private Const _C_CAT_4_LEN As Integer = 13
    Private Const _C_CAT_5_LEN As Integer = 13
    Private Const _C_EMPLOYERPAIDOASDI_LEN As Integer = 13
    Private Const _C_EMPLOYERPAIDMEDI_LEN As Integer = 13
    Private Const _C_RFU_1_LEN As Integer = 13
    Private Const _C_RFU_2_LEN As Integer = 13
    Private Const _C_RFU_3_LEN As Integer = 13
    Private Const _C_STRSGROSS_LEN As Integer = 13
    Private Const _C_PERSGROSS_LEN As Integer = 13
    ''' <summary>
    ''' 42 fields × 13 characters = 546.
    ''' </summary>
    Private Const LENGTH As Integer = 546
    Private _RegularGross As String = ""
    Private _FederalGross As String = ""
    Private _CetaGross As String = ""
    Private _ExemptGross As String = ""
    Private _Total As String = ""
    Private _NTX As String = ""
    Private _TSA As String = ""
    Private _Imputed As String = ""
    Private _STRS_TS As String = ""
    Private _PERS_TS As String = ""
    Private _Tax As String = ""
    Private _OASDI As String = ""
    Private _MEDI As String = ""
    Private _SDI As String = ""
    Private _FederalTax As String = ""
    Private _StateTax As String = ""
    Private _CountyTax As String = ""
    Private _OASDI2 As String = ""
    Private _Medicare2 As String = ""
    Private _SDI2 As String = ""
    Private _SurviveBen As String = ""
    Private _PERS As String = ""
    Private _STRS As String = ""
    Private _MiscDeducts As String = ""
    Private _AdvanceEIC As String = ""
    Private _NetPay As String = ""
    Private _CARAllowance As String = ""
    Private _EmployerPaidSTRS As String = ""
    Private _EmployerPaidPERS As String = ""
    Private _DeferredComp As String = ""
    Private _CAT_1 As String = ""
    Private _CAT_2 As String = ""
    Private _CAT_3 As String = ""
    Private _CAT_4 As String = ""
    Private _CAT_5 As String = ""
    Private _EmployerPaidOASDI As String = ""
    Private _EmployerPaidMEDI As String = ""
    Private _RFU_1 As String = ""
    Private _RFU_2 As String = ""
    Private _RFU_3 As String = ""
    Private _STRSGross As String = ""
    Private _PERSGross As String = ""
    ''' <summary>
    ''' The key fields total 3+1+8+9 = 21 characters and are not part of AsString or FromString.
    ''' </summary>
    Private Const _C_DINO_LEN As Integer = 3
    Private Const _C_RETCALCFLAG_LEN As Integer = 1
    Private Const _C_DATEPERIODEND_LEN As Integer = 8
    Private Const _C_SSN_LEN As Integer = 9
    Private _DiNo As String = ""
    Private _RetCalcFlag As String = ""
    Private _DatePeriodEnd As String = ""
    Private _Ssn As String = ""

    Public Property RegularGross() As String
      Get
        Return GetFixedLengthString(Trim(_RegularGross), _C_REGULARGROSS_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _RegularGross = Value
      End Set
    End Property

    Public Property FederalGross() As String
      Get
        Return GetFixedLengthString(Trim(_FederalGross), _C_FEDERALGROSS_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _FederalGross = Value
      End Set
    End Property

    Public Property CetaGross() As String
      Get
        Return GetFixedLengthString(Trim(_CetaGross), _C_CETAGROSS_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _CetaGross = Value
      End Set
    End Property

    Public Property ExemptGross() As String
      Get
        Return GetFixedLengthString(Trim(_ExemptGross), _C_EXEMPTGROSS_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _ExemptGross = Value
      End Set
    End Property

    Public Property Total() As String
      Get
        Return GetFixedLengthString(Trim(_Total), _C_TOTAL_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _Total = Value
      End Set
    End Property

    Public Property NTX() As String
      Get
        Return GetFixedLengthString(Trim(_NTX), _C_NTX_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _NTX = Value
      End Set
    End Property

    Public Property TSA() As String
      Get
        Return GetFixedLengthString(Trim(_TSA), _C_TSA_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _TSA = Value
      End Set
    End Property

    Public Property Imputed() As String
      Get
        Return GetFixedLengthString(Trim(_Imputed), _C_IMPUTED_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _Imputed = Value
      End Set
    End Property

    Public Property STRS_TS() As String
      Get
        Return GetFixedLengthString(Trim(_STRS_TS), _C_STRS_TS_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _STRS_TS = Value
      End Set
    End Property

    Public Property PERS_TS() As String
      Get
        Return GetFixedLengthString(Trim(_PERS_TS), _C_PERS_TS_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _PERS_TS = Value
      End Set
    End Property

    Public Property Tax() As String
      Get
        Return GetFixedLengthString(Trim(_Tax), _C_TAX_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _Tax = Value
      End Set
    End Property

    Public Property OASDI() As String
      Get
        Return GetFixedLengthString(Trim(_OASDI), _C_OASDI_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _OASDI = Value
      End Set
    End Property

    Public Property MEDI() As String
      Get
        Return GetFixedLengthString(Trim(_MEDI), _C_MEDI_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _MEDI = Value
      End Set
    End Property

    Public Property SDI() As String
      Get
        Return GetFixedLengthString(Trim(_SDI), _C_SDI_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _SDI = Value
      End Set
    End Property

    Public Property FederalTax() As String
      Get
        Return GetFixedLengthString(Trim(_FederalTax), _C_FEDERALTAX_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _FederalTax = Value
      End Set
    End Property

    Public Property StateTax() As String
      Get
        Return GetFixedLengthString(Trim(_StateTax), _C_STATETAX_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _StateTax = Value
      End Set
    End Property

    Public Property CountyTax() As String
      Get
        Return GetFixedLengthString(Trim(_CountyTax), _C_COUNTYTAX_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _CountyTax = Value
      End Set
    End Property

    Public Property OASDI2() As String
      Get
        Return GetFixedLengthString(Trim(_OASDI2), _C_OASDI2_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _OASDI2 = Value
      End Set
    End Property

    Public Property Medicare2() As String
      Get
        Return GetFixedLengthString(Trim(_Medicare2), _C_MEDICARE2_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _Medicare2 = Value
      End Set
    End Property

    Public Property SDI2() As String
      Get
        Return GetFixedLengthString(Trim(_SDI2), _C_SDI2_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _SDI2 = Value
      End Set
    End Property

    Public Property SurviveBen() As String
      Get
        Return GetFixedLengthString(Trim(_SurviveBen), _C_SURVIVEBEN_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _SurviveBen = Value
      End Set
    End Property

    Public Property PERS() As String
      Get
        Return GetFixedLengthString(Trim(_PERS), _C_PERS_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _PERS = Value
      End Set
    End Property

    Public Property STRS() As String
      Get
        Return GetFixedLengthString(Trim(_STRS), _C_STRS_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _STRS = Value
      End Set
    End Property

    Public Property MiscDeducts() As String
      Get
        Return GetFixedLengthString(Trim(_MiscDeducts), _C_MISCDEDUCTS_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _MiscDeducts = Value
      End Set
    End Property

    Public Property AdvanceEIC() As String
      Get
        Return GetFixedLengthString(Trim(_AdvanceEIC), _C_ADVANCEEIC_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _AdvanceEIC = Value
      End Set
    End Property

    Public Property NetPay() As String
      Get
        Return GetFixedLengthString(Trim(_NetPay), _C_NETPAY_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _NetPay = Value
      End Set
    End Property

    Public Property CARAllowance() As String
      Get
        Return GetFixedLengthString(Trim(_CARAllowance), _C_CARALLOWANCE_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _CARAllowance = Value
      End Set
    End Property

    Public Property EmployerPaidSTRS() As String
      Get
        Return GetFixedLengthString(Trim(_EmployerPaidSTRS), _C_EMPLOYERPAIDSTRS_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _EmployerPaidSTRS = Value
      End Set
    End Property

    Public Property EmployerPaidPERS() As String
      Get
        Return GetFixedLengthString(Trim(_EmployerPaidPERS), _C_EMPLOYERPAIDPERS_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _EmployerPaidPERS = Value
      End Set
    End Property

    Public Property DeferredComp() As String
      Get
        Return GetFixedLengthString(Trim(_DeferredComp), _C_DEFERREDCOMP_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _DeferredComp = Value
      End Set
    End Property

    Public Property CAT_1() As String
      Get
        Return GetFixedLengthString(Trim(_CAT_1), _C_CAT_1_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _CAT_1 = Value
      End Set
    End Property

    Public Property CAT_2() As String
      Get
        Return GetFixedLengthString(Trim(_CAT_2), _C_CAT_2_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _CAT_2 = Value
      End Set
    End Property

    Public Property CAT_3() As String
      Get
        Return GetFixedLengthString(Trim(_CAT_3), _C_CAT_3_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _CAT_3 = Value
      End Set
    End Property

    Public Property CAT_4() As String
      Get
        Return GetFixedLengthString(Trim(_CAT_4), _C_CAT_4_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _CAT_4 = Value
      End Set
    End Property

    Public Property CAT_5() As String
      Get
        Return GetFixedLengthString(Trim(_CAT_5), _C_CAT_5_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _CAT_5 = Value
      End Set
    End Property

    Public Property EmployerPaidOASDI() As String
      Get
        Return GetFixedLengthString(Trim(_EmployerPaidOASDI), _C_EMPLOYERPAIDOASDI_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _EmployerPaidOASDI = Value
      End Set
    End Property

    Public Property EmployerPaidMEDI() As String
      Get
        Return GetFixedLengthString(Trim(_EmployerPaidMEDI), _C_EMPLOYERPAIDMEDI_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _EmployerPaidMEDI = Value
      End Set
    End Property

    Public Property RFU_1() As String
      Get
        Return GetFixedLengthString(Trim(_RFU_1), _C_RFU_1_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _RFU_1 = Value
      End Set
    End Property

    Public Property RFU_2() As String
      Get
        Return GetFixedLengthString(Trim(_RFU_2), _C_RFU_2_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _RFU_2 = Value
      End Set
    End Property

    Public Property RFU_3() As String
      Get
        Return GetFixedLengthString(Trim(_RFU_3), _C_RFU_3_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _RFU_3 = Value
      End Set
    End Property

    Public Property STRSGross() As String
      Get
        Return GetFixedLengthString(Trim(_STRSGross), _C_STRSGROSS_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _STRSGross = Value
      End Set
    End Property

    Public Property PERSGross() As String
      Get
        Return GetFixedLengthString(Trim(_PERSGross), _C_PERSGROSS_LEN, " ")
      End Get
      Set(ByVal Value As String)
        _PERSGross = Value
      End Set
    End Property

    ''' <summary>
    ''' The wire order starts Total, NTX, ExemptGross, RegularGross, which differs from the
    ''' declaration order. FromString reads the same order, so the two methods must change together.
    ''' </summary>
    Public Function AsString() As String
      Dim xRESULT As New System.Text.StringBuilder()
      xRESULT.Append(Total)
      xRESULT.Append(NTX)
      xRESULT.Append(ExemptGross)
      xRESULT.Append(RegularGross)
      xRESULT.Append(FederalGross)
      xRESULT.Append(CetaGross)
      xRESULT.Append(TSA)
      xRESULT.Append(Imputed)
      xRESULT.Append(STRS_TS)
      xRESULT.Append(PERS_TS)
      xRESULT.Append(Tax)
      xRESULT.Append(OASDI)
      xRESULT.Append(MEDI)
      xRESULT.Append(SDI)
      xRESULT.Append(FederalTax)
      xRESULT.Append(StateTax)
      xRESULT.Append(CountyTax)
      xRESULT.Append(OASDI2)
      xRESULT.Append(Medicare2)
      xRESULT.Append(SDI2)
      xRESULT.Append(SurviveBen)
      xRESULT.Append(PERS)
      xRESULT.Append(STRS)
      xRESULT.Append(MiscDeducts)
      xRESULT.Append(AdvanceEIC)
      xRESULT.Append(NetPay)
      xRESULT.Append(CARAllowance)
      xRESULT.Append(EmployerPaidSTRS)
      xRESULT.Append(EmployerPaidPERS)
      xRESULT.Append(DeferredComp)
      xRESULT.Append(CAT_1)
      xRESULT.Append(CAT_2)
      xRESULT.Append(CAT_3)
      xRESULT.Append(CAT_4)
      xRESULT.Append(CAT_5)
      xRESULT.Append(EmployerPaidOASDI)
      xRESULT.Append(EmployerPaidMEDI)
      xRESULT.Append(RFU_1)
      xRESULT.Append(RFU_2)
      xRESULT.Append(RFU_3)
      xRESULT.Append(STRSGross)
      xRESULT.Append(PERSGross)
      Return xRESULT.ToString
    End Function

    ''' <summary>
    ''' Same parsing rules as InitWarr.FromString, with no validity flag. A record of any other
    ''' length returns Nothing.
    ''' </summary>
    Public Function FromString(s As String) As WARPYHComputedAmounts

      If s Is Nothing Then
        s = Space(LENGTH)
      End If
      If s.Length <> LENGTH Then
        Return Nothing
      End If

      ' Offsets step by 13 from 1 (1, 14, 27, ...), so the last field, PERSGross, starts at 1 + 41
      ' × 13 = 534.
      Dim offset As Integer = 1
      Me.Total = Mid(s, offset, _C_TOTAL_LEN)
      offset = offset + _C_TOTAL_LEN
      Me.NTX = Mid(s, offset, _C_NTX_LEN)
      offset = offset + _C_NTX_LEN
      Me.ExemptGross = Mid(s, offset, _C_EXEMPTGROSS_LEN)
      offset = offset + _C_EXEMPTGROSS_LEN
      Me.RegularGross = Mid(s, offset, _C_REGULARGROSS_LEN)
      offset = offset + _C_REGULARGROSS_LEN
      Me.FederalGross = Mid(s, offset, _C_FEDERALGROSS_LEN)
      offset = offset + _C_FEDERALGROSS_LEN
      Me.CetaGross = Mid(s, offset, _C_CETAGROSS_LEN)
      offset = offset + _C_CETAGROSS_LEN
      Me.TSA = Mid(s, offset, _C_TSA_LEN)
      offset = offset + _C_TSA_LEN
      Me.Imputed = Mid(s, offset, _C_IMPUTED_LEN)
      offset = offset + _C_IMPUTED_LEN
      Me.STRS_TS = Mid(s, offset, _C_STRS_TS_LEN)
      offset = offset + _C_STRS_TS_LEN
      Me.PERS_TS = Mid(s, offset, _C_PERS_TS_LEN)
      offset = offset + _C_PERS_TS_LEN
      Me.Tax = Mid(s, offset, _C_TAX_LEN)
      offset = offset + _C_TAX_LEN
      Me.OASDI = Mid(s, offset, _C_OASDI_LEN)
      offset = offset + _C_OASDI_LEN
      Me.MEDI = Mid(s, offset, _C_MEDI_LEN)
      offset = offset + _C_MEDI_LEN
      Me.SDI = Mid(s, offset, _C_SDI_LEN)
      offset = offset + _C_SDI_LEN
      Me.FederalTax = Mid(s, offset, _C_FEDERALTAX_LEN)
      offset = offset + _C_FEDERALTAX_LEN
      Me.StateTax = Mid(s, offset, _C_STATETAX_LEN)
      offset = offset + _C_STATETAX_LEN
      Me.CountyTax = Mid(s, offset, _C_COUNTYTAX_LEN)
      offset = offset + _C_COUNTYTAX_LEN
      Me.OASDI2 = Mid(s, offset, _C_OASDI2_LEN)
      offset = offset + _C_OASDI2_LEN
      Me.Medicare2 = Mid(s, offset, _C_MEDICARE2_LEN)
      offset = offset + _C_MEDICARE2_LEN
      Me.SDI2 = Mid(s, offset, _C_SDI2_LEN)
      offset = offset + _C_SDI2_LEN
      Me.SurviveBen = Mid(s, offset, _C_SURVIVEBEN_LEN)
      offset = offset + _C_SURVIVEBEN_LEN
      Me.PERS = Mid(s, offset, _C_PERS_LEN)
      offset = offset + _C_PERS_LEN
      Me.STRS = Mid(s, offset, _C_STRS_LEN)
      offset = offset + _C_STRS_LEN
      Me.MiscDeducts = Mid(s, offset, _C_MISCDEDUCTS_LEN)
      offset = offset + _C_MISCDEDUCTS_LEN
      Me.AdvanceEIC = Mid(s, offset, _C_ADVANCEEIC_LEN)
      offset = offset + _C_ADVANCEEIC_LEN
      Me.NetPay = Mid(s, offset, _C_NETPAY_LEN)
      offset = offset + _C_NETPAY_LEN
      Me.CARAllowance = Mid(s, offset, _C_CARALLOWANCE_LEN)
      offset = offset + _C_CARALLOWANCE_LEN
      Me.EmployerPaidSTRS = Mid(s, offset, _C_EMPLOYERPAIDSTRS_LEN)
      offset = offset + _C_EMPLOYERPAIDSTRS_LEN
      Me.EmployerPaidPERS = Mid(s, offset, _C_EMPLOYERPAIDPERS_LEN)
      offset = offset + _C_EMPLOYERPAIDPERS_LEN
      Me.DeferredComp = Mid(s, offset, _C_DEFERREDCOMP_LEN)
      offset = offset + _C_DEFERREDCOMP_LEN
      Me.CAT_1 = Mid(s, offset, _C_CAT_1_LEN)
      offset = offset + _C_CAT_1_LEN
      Me.CAT_2 = Mid(s, offset, _C_CAT_2_LEN)
      offset = offset + _C_CAT_2_LEN
      Me.CAT_3 = Mid(s, offset, _C_CAT_3_LEN)
      offset = offset + _C_CAT_3_LEN
      Me.CAT_4 = Mid(s, offset, _C_CAT_4_LEN)
      offset = offset + _C_CAT_4_LEN
      Me.CAT_5 = Mid(s, offset, _C_CAT_5_LEN)
      offset = offset + _C_CAT_5_LEN
      Me.EmployerPaidOASDI = Mid(s, offset, _C_EMPLOYERPAIDOASDI_LEN)
      offset = offset + _C_EMPLOYERPAIDOASDI_LEN
      Me.EmployerPaidMEDI = Mid(s, offset, _C_EMPLOYERPAIDMEDI_LEN)
      offset = offset + _C_EMPLOYERPAIDMEDI_LEN
      Me.RFU_1 = Mid(s, offset, _C_RFU_1_LEN)
      offset = offset + _C_RFU_1_LEN
      Me.RFU_2 = Mid(s, offset, _C_RFU_2_LEN)
      offset = offset + _C_RFU_2_LEN
      Me.RFU_3 = Mid(s, offset, _C_RFU_3_LEN)
      offset = offset + _C_RFU_3_LEN
      Me.STRSGross = Mid(s, offset, _C_STRSGROSS_LEN)
      offset = offset + _C_STRSGROSS_LEN
      Me.PERSGross = Mid(s, offset, _C_PERSGROSS_LEN)
      offset = offset + _C_PERSGROSS_LEN

      FromString = Me

    End Function
    Public Property DiNo() As String
      Get
        Return GetFixedLengthString(Trim(_DiNo), _C_DINO_LEN, "0")
      End Get
      Set(ByVal Value As String)
        _DiNo = Value
      End Set
    End Property

    Public Property RetCalcFlag() As String
      Get
        Return GetFixedLengthString(Trim(_RetCalcFlag), _C_RETCALCFLAG_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _RetCalcFlag = Value
      End Set
    End Property

    Public Property DatePeriodEnd() As String
      Get
        Return GetFixedLengthString(Trim(_DatePeriodEnd), _C_DATEPERIODEND_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _DatePeriodEnd = Value
      End Set
    End Property

    Public Property Ssn() As String
      Get
        Return GetFixedLengthString(Trim(_Ssn), _C_SSN_LEN, " ", True)
      End Get
      Set(ByVal Value As String)
        _Ssn = Value
      End Set
    End Property

    ''' <summary>
    ''' Builds the same 21 characters that GetWARPYHUpdate assembles inline for the computed-amount
    ''' request.
    ''' </summary>
    Public Function SearchParms() As String
      Dim xRESULT As New System.Text.StringBuilder()
      xRESULT.Append(Me.DiNo)
      xRESULT.Append(Me.RetCalcFlag)
      xRESULT.Append(Me.DatePeriodEnd)
      xRESULT.Append(Me.Ssn)
      Return xRESULT.ToString
    End Function

  End Class

End Class
