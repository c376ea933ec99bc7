' Wraps request/reply server commands in blocking calls. Most Get and CallFor functions do the
' same steps: build a fixed-width parameter string, reset the record cache of EntryPoint._SCB (or
' EntryPoint._HRSCB for HR commands), attach a Process handler and HandleTimeout, send a command
' through a socket proxy, then loop on Application.DoEvents until a shared flag is cleared. The
' handler matches the reply by command and option and usually detaches itself. It parses the
' cached records or the reply text into the nested record classes, stores the result in a Shared
' field and clears _IsProcessing, and the function then returns that field. _IsSearching,
' _IsProcessing and the result fields are Shared by every request, so each request relies on no
' other being in progress; several functions refuse to start while either flag is set, and
' HandleTimeout clears both so a wait can end without a reply. HR requests that need it call
' SetupHRServer first, and a few results are fetched once and then cached.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.Databases
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

''' <summary>
''' Holds no per-instance data apart from the GetPERPAY pair; everything else is Shared, so every
''' caller in the process reads and overwrites the same flags and result fields.
''' </summary>
Public NotInheritable Class GlobalServerCalls

    ''' <summary>
    ''' Two-character codes used as command or option values in some requests below and listed in
    ''' the status Select of ProcessSetupHRServer.
    ''' </summary>
    Private Const STR_01 As String = "01"
    Private Const STR_02 As String = "02"
    Private Const STR_03 As String = "03"
    Private Const STR_10 As String = "10"
    Private Const STR_04 As String = "04"
    Private Const STR_05 As String = "05"
    Private Const STR_06 As String = "06"

    ''' <summary>
    ''' Wait flags used by every function here that sends a command. Functions that set _IsSearching
    ''' first wait for a reply to arrive; the handler then raises _IsProcessing while it parses and
    ''' clears it when done. Functions that set only _IsProcessing wait on that alone. HandleTimeout
    ''' clears both, which is how a wait ends when no reply comes.
    ''' </summary>
    Private Shared _IsSearching As Boolean = False
    Private Shared _IsProcessing As Boolean = False
    ''' <summary>
    ''' Lazy cache for the hold message info of the user's own district and year.
    ''' _VendorHoldMsgLoaded is set after the first load attempt even when that load returns
    ''' Nothing, so the GetVendorHoldMessage overloads do not ask again.
    ''' </summary>
    Private Shared _VendorHoldMsgLoaded As Boolean = False
    Private Shared _VendorHoldMsgInfo As VendorHoldMessageInfo
    ''' <summary>
    ''' Set by SetupHRServer after both setup commands have been answered or timed out, so the setup
    ''' runs only once while this class stays loaded.
    ''' </summary>
    Private Shared _HRMFMN_Setup As Boolean


#Region "   GetResolvedAcctClassFromPseudoCode"
    ''' <summary>
    ''' Holds the handler's answer for GetResolvedAcctClassFromPseudoCode. It stays Nothing unless a
    ''' success reply of at least 28 characters arrives.
    ''' </summary>
    Private Shared _getResolvedAcctClassFromPseudoCodeResult As String

    ''' <summary>
    ''' Resolves an account class from a pseudo code by sending a 16-character key: the district
    ''' fitted to two characters with '0' padding, then the third and fourth characters of
    ''' GetFullYear(Fullfy), then the pseudo code fitted to twelve characters with space padding. If
    ''' GetFullYear returns "2016", the year part is "16". The call blocks until the handler or
    ''' HandleTimeout clears _IsProcessing, then returns the trimmed class or Nothing.
    ''' </summary>
    Public Shared Function GetResolvedAcctClassFromPseudoCode(ByRef SearchSocket As TELTANORSocketProxy,
                                                              ByVal dist As String, ByVal Fullfy As String,
                                                              ByVal pseudoCode As String) As String

        Dim sParam As String

        sParam = CoreRoutines.GetFixedLengthString(dist, 2, "0"c, False) _
            & GetFullYear(Fullfy).Substring(2, 2) _
            & CoreRoutines.GetFixedLengthString(pseudoCode, 12, " "c, True)

        ' Caching records and resetting the cache before sending means EntryPoint._SCB.Records
        ' holds only the reply to this request when a handler reads it.
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetResolvedAcctClassFromPseudoCode
        ' Removing HandleTimeout before adding it keeps a single subscription. RemoveHandler does
        ' nothing when the handler is not attached, while a second AddHandler would make the
        ' timeout handler run twice.
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        ' Reset before sending, so a timeout or a failed reply returns Nothing instead of the
        ' previous call's class.
        _getResolvedAcctClassFromPseudoCodeResult = Nothing
        _IsProcessing = True
        Dim sti As New ServerTaskInfo("GLD", "GLD", "GENERAL")
        SearchSocket.SendCommand(sti, New ServerCommandInfo(sti, "18", STR_03, "00", "N", sParam)) 'Check Help file
        ' Application.DoEvents keeps the UI thread processing messages while waiting. The loop has
        ' no time limit of its own and ends only when the handler or HandleTimeout clears
        ' _IsProcessing. DoEvents can also run other UI code, and that code can start another
        ' request that uses the same flags.
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _getResolvedAcctClassFromPseudoCodeResult

    End Function

    ''' <summary>
    ''' Handles every reply on EntryPoint._SCB while attached. Replies for other commands leave the
    ''' handler attached and the wait untouched, so only the command 18 option 03 reply ends the
    ''' call.
    ''' </summary>
    Private Shared Sub ProcessGetResolvedAcctClassFromPseudoCode(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        'command 18 option 03 resolves the account class from a pseudo code
        If MH.strCmd = "18" And MH.strOption = STR_03 Then
            ' Detached before parsing, so later replies for other requests are not inspected by
            ' this handler.
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetResolvedAcctClassFromPseudoCode

            ' Needs status "00" and at least 28 characters; the length test keeps both Substring
            ' calls below in range. Any other status, or a shorter reply, leaves the result
            ' Nothing, but the flag is still cleared so the caller returns.
            If MH.strStatus = "00" AndAlso Not String.IsNullOrEmpty(strInfo) AndAlso strInfo.Length >= 28 Then

                'DR 7098 Currently this call has been proven to always return the session's file type.
                'If Property values GLDSYSDataType and the above ServerDataType differ, you will have to adjust substring values accordingly.
                If EntryPoint._MySocketProxy.ServerDataType = "QDBI" Then
                    ' The class starts at offset 27 for the server data type tested here and at
                    ' offset 24 otherwise, and runs to the end of the reply before trimming. For a
                    ' 40-character reply the first branch keeps 13 characters and the second keeps
                    ' 16.
                    _getResolvedAcctClassFromPseudoCodeResult = Trim(strInfo.Substring(27))
                Else
                    _getResolvedAcctClassFromPseudoCodeResult = Trim(strInfo.Substring(24))
                End If
            End If
            _IsProcessing = False
        End If

    End Sub
#End Region

#Region "   GetGLDSYSDistrictsDictionary"

    ''' <summary>
    ''' One district record keyed by DistNo and FY. Parse cuts a 3-character DistNo, then a
    ''' 4-character FY, then DLLRECSIZE characters handed to GLDSYS.DISTRICT.FromString, so a whole
    ''' record is SIZE = DLLRECSIZE + 7 characters.
    ''' </summary>
    Public Class GLDSYSDistrict
        Implements ICloneable

        ''' <summary>
        ''' DLL size; add seven to get total size
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared ReadOnly DLLRECSIZE As Integer = GLDSYS.DISTRICT.GetSize(EntryPoint._MySocketProxy.ServerDataType)

        ''' <summary>
        ''' Both sizes are Shared ReadOnly fields, computed once from the ServerDataType in force
        ''' when the class is first used; a later change of server data type does not change them.
        ''' SIZE adds the 3-character DistNo and the 4-character FY that come before the record.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = DLLRECSIZE + 7

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Never throws: any exception, such as a Substring past the end of a short string, is
        ''' caught and the partly filled object is returned. Below 7 characters FY stays Nothing,
        ''' and below 3 characters DistNo does too.
        ''' </summary>
        Public Shared Function Parse(theString As String) As GLDSYSDistrict
            Dim q As New GLDSYSDistrict()

            Try
                q.DistNo = theString.Substring(0, 3)
                q.FY = theString.Substring(3, 4)
                With q
                    ' FromString returns the parsed record, which replaces the default DISTRICT
                    ' created by the field initializer.
                    .Value = .Value.FromString(theString.Substring(7, DLLRECSIZE), EntryPoint._MySocketProxy.ServerDataType)
                End With
            Catch ex As Exception
            End Try

            Return q

        End Function

        Dim _distNo As String = Nothing
        Property DistNo() As String
            Get
                Return _distNo
            End Get
            Set(ByVal value As String)
                _distNo = value
            End Set
        End Property

        Dim _FY As String = Nothing
        Property FY() As String
            Get
                Return _FY
            End Get
            Set(ByVal value As String)
                _FY = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as a DISTRICT built from Nothing, so Parse and ProcessGetGLDSYSDistrict can call
        ''' FromString on it directly.
        ''' </summary>
        Dim _value As New GLDSYS.DISTRICT(Nothing)
        Property Value() As GLDSYS.DISTRICT
            Get
                Return _value
            End Get
            Set(ByVal value As GLDSYS.DISTRICT)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' MemberwiseClone copies each field's value, so any object held in a field is shared with
        ''' the copy rather than duplicated.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return Me.MemberwiseClone()
        End Function
    End Class

    ''' <summary>
    ''' Filled by ProcessGetGLDSYSDistrictsDictionary. Each key is DistNo followed by FY; for
    ''' example, "001" and "2016" give "0012016".
    ''' </summary>
    Private Shared _GetGLDSYSDistrictsDictionaryResult As Dictionary(Of String, GLDSYSDistrict)

    ''' <summary>
    ''' Fetches the district records the server returns for command 10 option 05 (empty parameter)
    ''' and returns them in a dictionary. A fresh empty dictionary is made before sending, so a
    ''' timeout or a no-record reply returns an empty dictionary rather than Nothing.
    ''' </summary>
    Public Shared Function GetGLDSYSDistrictsDictionary(ByRef SearchSocket As TELTANORSocketProxy) As Dictionary(Of String, GLDSYSDistrict)
        Dim strDummy As String = ""

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetGLDSYSDistrictsDictionary
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        _GetGLDSYSDistrictsDictionaryResult = New Dictionary(Of String, GLDSYSDistrict)

        Dim sti As New ServerTaskInfo("GLD", "WARR", "GENERAL")

        SearchSocket.SendCommand(sti, New ServerCommandInfo(sti, "10", "05", "00", "N", strDummy))

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetGLDSYSDistrictsDictionaryResult

    End Function

    ''' <remarks>
    ''' Note: we do not want the shared value of _GetGLDSYSDistrictResult to be
    ''' set from multiple running threads.  Therefore we will use
    ''' _GetGLDSYSDistrictsDictionaryResult only throughout this entire
    ''' block.
    ''' </remarks>
    Private Shared Sub ProcessGetGLDSYSDistrictsDictionary(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        'command 10 retrieves option 05 records
        If MH.strCmd = "10" And MH.strOption = "05" Then
            ' The Finally clears _IsProcessing for every matching reply, whatever its status.
            ' Statuses other than "03" and "04", and exceptions while parsing, therefore also end
            ' the wait, returning whatever the dictionary holds.
            Try
                RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetGLDSYSDistrictsDictionary
                RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

                ' "03" means records are waiting in the callback's cache; "04" means none were
                ' found.
                Select Case MH.strStatus
                    Case "03"
                        Dim sinLastRecs() As String = EntryPoint._SCB.Records

                        ' Check for last record status.
                        If sinLastRecs Is Nothing Then
                            _IsProcessing = False
                            Exit Sub
                        End If

                        If sinLastRecs(LBound(sinLastRecs)) Is Nothing Then
                            _IsProcessing = False
                            Exit Sub
                        End If

                        Dim RecordCount As Integer = sinLastRecs.Length

                        ' Retrieve lastrec string array into resultant searchrec string array
                        Dim searchRecsTemp() As String = modGlobal.SplitRecords(sinLastRecs, GLDSYSDistrict.SIZE)

                        ' Made anew so the dictionary holds only records from this reply.
                        _GetGLDSYSDistrictsDictionaryResult = New Dictionary(Of String, GLDSYSDistrict)

                        For index As Integer = 0 To searchRecsTemp.Length - 1
                            Dim v As GLDSYSDistrict = GLDSYSDistrict.Parse(searchRecsTemp(index))
                            Dim h As String = v.DistNo & v.FY
                            ' Dictionary.Add throws on a repeated key. The outer Catch takes that
                            ' exception, which stops the loop and keeps the records added before
                            ' it.
                            _GetGLDSYSDistrictsDictionaryResult.Add(h, v)
                        Next

                        _IsProcessing = False

                    Case "04"
                        'No record status
                        _IsProcessing = False

                End Select

            Catch ex As Exception
            Finally
                _IsProcessing = False
            End Try
        End If

    End Sub

#End Region

#Region "   GetGLDSYSDistrict"


    Private Shared _GetGLDSYSDistrictResult As GLDSYSDistrict

    ''' <summary>
    ''' Fetches one district record for a district and year. The request key is the district fitted
    ''' to three characters with '0' padding, followed by GetFullYear(fy) in whatever form that
    ''' returns. The result object gets DistNo and FY before sending; the handler then fills Value,
    ''' or sets the result to Nothing when the server reports no record.
    ''' </summary>
    Public Shared Function GetGLDSYSDistrict(ByRef SearchSocket As TELTANORSocketProxy, distNo As String, fy As String) As GLDSYSDistrict

        distNo = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(distNo, 3, "0"c, False)
        fy = GetFullYear(fy) 'CR 7934  7 and 8 should default to 2007 and 2008 respectively, not 07 and 08

        Dim q As String = distNo & fy

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetGLDSYSDistrict
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        _GetGLDSYSDistrictResult = New GLDSYSDistrict()
        With DirectCast(_GetGLDSYSDistrictResult, GLDSYSDistrict)
            .DistNo = distNo
            .FY = fy
        End With

        Dim sti As New ServerTaskInfo("GLD", "GLD", "GENERAL")

        SearchSocket.SendCommand(sti, New ServerCommandInfo(sti, "04", "06", "00", "N", q))

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetGLDSYSDistrictResult

    End Function

    ''' <summary>
    ''' Here the split width is DLLRECSIZE, without the 7-character prefix, and the first piece goes
    ''' straight to DISTRICT.FromString. DistNo and FY keep the values GetGLDSYSDistrict set.
    ''' </summary>
    Private Shared Sub ProcessGetGLDSYSDistrict(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        'command 04 retrieves option 6 records
        If MH.strCmd = "04" And MH.strOption = "06" Then

            ' The Finally clears the flag for every matching reply. A status other than "03" or
            ' "04", or an exception while parsing, returns the preset object with its default
            ' Value.
            Try
                RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetGLDSYSDistrict
                RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

                Select Case MH.strStatus
                    Case "03"

                        Dim sinLastRecs() As String = EntryPoint._SCB.Records

                        ' Check for last record status.
                        If sinLastRecs Is Nothing Then
                            _IsProcessing = False
                            Exit Sub
                        End If

                        If sinLastRecs(LBound(sinLastRecs)) Is Nothing Then
                            _IsProcessing = False
                            Exit Sub
                        End If

                        Dim RecordCount As Integer = sinLastRecs.Length

                        ' Retrieve lastrec string array into resultant searchrec string array
                        Dim searchRecsTemp() As String = modGlobal.SplitRecords(sinLastRecs, GLDSYSDistrict.DLLRECSIZE)

                        With _GetGLDSYSDistrictResult
                            ' Only the first split record is used; any further records in the
                            ' reply are ignored.
                            .Value = .Value.FromString(searchRecsTemp(0), EntryPoint._MySocketProxy.ServerDataType)
                        End With


                        _IsProcessing = False

                    Case "04"
                        'No record status

                        _GetGLDSYSDistrictResult = Nothing

                        _IsProcessing = False

                End Select

            Catch ex As Exception
            Finally
                _IsProcessing = False
            End Try
        End If

    End Sub

#End Region

#Region "   GlobalSoftwareDate, GetSoftwareDate, ProcessGetSoftwareDate"
    ''' <summary>
    ''' These three properties expose the dates from the last non-login ProcessGetSoftwareDate
    ''' reply. GetSoftwareDate resets only the first of them to ZERO_DATE before each request, so
    ''' From and To keep their earlier values if a reply fails to parse.
    ''' </summary>
    Public Shared ReadOnly Property GlobalSoftwareDate As Date
        Get
            Return _getSoftwareDateResult
        End Get
    End Property

    Public Shared ReadOnly Property GlobalSoftwareDateFrom As Date
        Get
            Return _getSoftwareDateResultFrom
        End Get
    End Property

    Public Shared ReadOnly Property GlobalSoftwareDateTo As Date
        Get
            Return _getSoftwareDateResultTo
        End Get
    End Property

    ''' <summary>
    ''' Chooses which set of shared fields ProcessGetSoftwareDate fills and which one
    ''' GetSoftwareDate returns: the _getLogin... fields when True, the _getSoftwareDate... fields
    ''' otherwise.
    ''' </summary>
    Private Shared GettingLoginDate As Boolean
    Private Shared _getLoginSoftwareDateResult As Date
    Private Shared _getLoginSoftwareDateResultFrom As Date
    Private Shared _getLoginSoftwareDateResultTo As Date
    Private Shared _LoginFY As String '2016 values
    Private Shared _getSoftwareDateResult As Date
    Private Shared _getSoftwareDateResultFrom As Date
    Private Shared _getSoftwareDateResultTo As Date
    Private Shared _FY As String 'current FY choosen by the user

    '// One issue is that this function is also called from QSSNETGUILC. Due to
    '// an attribute that is placed on either the class or the routines
    '// themselves, when the GUILC dll calls into the PRD dll, the code in
    '// the PRD dll is being executed in the same thread context as the GUILC form.
    '// In our case, the calling form is running on the main thread. If we call
    '// Thread.Sleep(), we will disable the Microsoft Windows Communication 
    '// Foundation code from processing envelopes. As a result, the server queries
    '// to ProcessGetSoftwareDate() will time out.
    ''' <param name="FY">
    ''' FY can come in in the form of a two-digit year (09) or as a four-digit year (2009)
    ''' </param>
    Friend Shared Function GetSoftwareDate(ByVal FY As String) As Date

        ' Sends command 36 option 01 through EntryPoint._MySocketProxy rather than a
        ' caller-supplied socket, with only the last two characters of FY: "2009" goes out as
        ' "09", and "09" as it is. The reply carries a year code and three dates, and
        ' GettingLoginDate decides which shared fields receive them.
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetSoftwareDate
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        ' Preset so that a reply that cannot be parsed returns ZERO_DATE rather than an earlier
        ' date.
        _getSoftwareDateResult = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
        Dim pYear As String = FY
        If pYear.Length > 2 Then pYear = Right(pYear, 2)
        Dim sti As New ServerTaskInfo("GLD", "GLD", "GENERAL")
        EntryPoint._MySocketProxy.SendCommand(sti, New ServerCommandInfo(sti, "36", STR_01, "00", "Y", pYear))

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        If GettingLoginDate Then
            Return _getLoginSoftwareDateResult
        Else
            Return _getSoftwareDateResult
        End If

    End Function

    ''' <summary>
    ''' Reply layout, read with 1-based Mid: characters 1-2 are the year code, and characters 3-10,
    ''' 11-18 and 19-26 are three CCYYMMDD dates (LoginDate, then From, then To).
    ''' </summary>
    Private Shared Sub ProcessGetSoftwareDate(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        ' Command 36 option 01 retrieves current FY software date
        If (MH.strCmd = "36" And MH.strOption = STR_01) Then
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetSoftwareDate

            _IsProcessing = True

            Dim vTempRecords() As String = EntryPoint._SCB.Records


            Try
                ' All four values are parsed into locals before any shared field is written. If
                ' any of them throws, every shared field stays as it was.
                Dim LoginFY As String = Mid(strInfo, 1, 2)
                Dim LoginDate As Date = GetDateFromCCYYMMDDString(Mid(strInfo, 3, 8))
                Dim From As Date = GetDateFromCCYYMMDDString(Mid(strInfo, 11, 8))
                Dim [To] As Date = GetDateFromCCYYMMDDString(Mid(strInfo, 19, 8))

                If GettingLoginDate Then
                    _getLoginSoftwareDateResult = LoginDate
                    _getLoginSoftwareDateResultFrom = From
                    _getLoginSoftwareDateResultTo = [To]
                    _LoginFY = LoginFY
                Else
                    _getSoftwareDateResult = LoginDate
                    _getSoftwareDateResultFrom = From
                    _getSoftwareDateResultTo = [To]
                    _FY = LoginFY
                End If

            Catch ex As Exception
            End Try

            ' Cleared after the Try, so the wait in GetSoftwareDate ends even when parsing threw.
            _IsProcessing = False

        End If

    End Sub

#End Region

#Region "   GetWarrantPAYPDFLists, ProcessGetWarrantPAYPDFList"
    ''' <summary>
    ''' Request buffer for the PAY PDF list. AsString joins District (3), EmployeeSSN (9),
    ''' WarrantNumber (8), FromDatePaid (8), ToDatePaid (8) and RFU (20) into 56 characters. Each
    ''' getter trims the stored value and fits it to its width, with '0' padding for the first five
    ''' fields and space padding for RFU, so the setters can take unformatted input.
    ''' </summary>
    Public Class WarrantPAYPDFListParms
        Private Const _C_DISTRICT_LEN As Integer = 3
        Private Const _C_EMPLOYEESSN_LEN As Integer = 9
        Private Const _C_WARRANTNUMBER_LEN As Integer = 8
        Private Const _C_FROMDATEPAID_LEN As Integer = 8
        Private Const _C_TODATEPAID_LEN As Integer = 8
        Private Const _C_RFU_LEN As Integer = 20

        Public Property District As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_District), _C_DISTRICT_LEN, "0"c, False)
            End Get
            Set(value As String)
                _District = value
            End Set
        End Property
        Private _District As String = ""

        Public Property EmployeeSSN As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_EmployeeSSN), _C_EMPLOYEESSN_LEN, "0"c, False)
            End Get
            Set(value As String)
                _EmployeeSSN = value
            End Set
        End Property
        Private _EmployeeSSN As String = ""

        Public Property WarrantNumber As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_WarrantNumber), _C_WARRANTNUMBER_LEN, "0"c, False)
            End Get
            Set(value As String)
                _WarrantNumber = value
            End Set
        End Property
        Private _WarrantNumber As String = ""

        Public Property FromDatePaid As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_FromDatePaid), _C_FROMDATEPAID_LEN, "0"c, False)
            End Get
            Set(value As String)
                _FromDatePaid = value
            End Set
        End Property
        Private _FromDatePaid As String = ""

        Public Property ToDatePaid As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_ToDatePaid), _C_TODATEPAID_LEN, "0"c, False)
            End Get
            Set(value As String)
                _ToDatePaid = value
            End Set
        End Property
        Private _ToDatePaid As String = ""

        Public Property RFU As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_RFU), _C_RFU_LEN, " "c, True)
            End Get
            Set(value As String)
                _RFU = value
            End Set
        End Property
        Private _RFU As String = ""

        ''' <summary>
        ''' The field order here is the wire order; changing it changes the request the server
        ''' receives.
        ''' </summary>
        Public Function AsString() As String
            Dim sb As New System.Text.StringBuilder

            sb.Append(District)
            sb.Append(EmployeeSSN)
            sb.Append(WarrantNumber)
            sb.Append(FromDatePaid)
            sb.Append(ToDatePaid)
            sb.Append(RFU)

            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' One row of the PAY PDF list reply, 170 characters, at these 1-based positions: WarrantNumber
    ''' 1-8, DocumentID 9-17, DocumentDate 18-27, DocumentDescription 28-87, FileType 88-91,
    ''' DocumentUploadDate 92-101, ViewedCount 102-105, RemoteUserID 106-135, DateLastViewed
    ''' 136-145, TimeLastViewed 146-150, RFU 151-170. The widths add up to _C_LENGTH, which
    ''' FromString requires exactly.
    ''' </summary>
    Public Class WarrantPAYPDFList
        Private Const _C_WARRANTNUMBER_LEN As Integer = 8
        Private Const _C_DOCUMENTID_LEN As Integer = 9
        Private Const _C_DOCUMENTDATE_LEN As Integer = 10
        Private Const _C_DOCUMENTDESCRIPTION_LEN As Integer = 60
        Private Const _C_FILETYPE_LEN As Integer = 4
        Private Const _C_DOCUMENTUPLOADDATE_LEN As Integer = 10
        Private Const _C_VIEWEDCOUNT_LEN As Integer = 4
        Private Const _C_REMOTEUSERID_LEN As Integer = 30
        Private Const _C_DATELASTVIEWED_LEN As Integer = 10
        Private Const _C_TIMELASTVIEWED_LEN As Integer = 5
        Private Const _C_RFU_LEN As Integer = 20
        Private Const _C_LENGTH As Integer = 170

        Public Property WarrantNumber As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_WarrantNumber), _C_WARRANTNUMBER_LEN, "0"c, False)
            End Get
            Set(value As String)
                _WarrantNumber = value
            End Set
        End Property
        Private _WarrantNumber As String = ""

        Public Property DocumentID As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_DocumentID), _C_DOCUMENTID_LEN, "0"c, False)
            End Get
            Set(value As String)
                _DocumentID = value
            End Set
        End Property
        Private _DocumentID As String = ""

        Public Property DocumentDate As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_DocumentDate), _C_DOCUMENTDATE_LEN, " "c, True)
            End Get
            Set(value As String)
                _DocumentDate = value
            End Set
        End Property
        Private _DocumentDate As String = ""

        Public Property DocumentDescription As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_DocumentDescription), _C_DOCUMENTDESCRIPTION_LEN, " "c, True)
            End Get
            Set(value As String)
                _DocumentDescription = value
            End Set
        End Property
        Private _DocumentDescription As String = ""

        Public Property FileType As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_FileType), _C_FILETYPE_LEN, " "c, True)
            End Get
            Set(value As String)
                _FileType = value
            End Set
        End Property
        Private _FileType As String = ""

        Public Property DocumentUploadDate As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_DocumentUploadDate), _C_DOCUMENTUPLOADDATE_LEN, " "c, True)
            End Get
            Set(value As String)
                _DocumentUploadDate = value
            End Set
        End Property
        Private _DocumentUploadDate As String = ""

        Public Property ViewedCount As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_ViewedCount), _C_VIEWEDCOUNT_LEN, "0"c, False)
            End Get
            Set(value As String)
                _ViewedCount = value
            End Set
        End Property
        Private _ViewedCount As String = ""

        Public Property RemoteUserID As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_RemoteUserID), _C_REMOTEUSERID_LEN, " "c, True)
            End Get
            Set(value As String)
                _RemoteUserID = value
            End Set
        End Property
        Private _RemoteUserID As String = ""

        Public Property DateLastViewed As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_DateLastViewed), _C_DATELASTVIEWED_LEN, " "c, True)
            End Get
            Set(value As String)
                _DateLastViewed = value
            End Set
        End Property
        Private _DateLastViewed As String = ""

        Public Property TimeLastViewed As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_TimeLastViewed), _C_TIMELASTVIEWED_LEN, " "c, True)
            End Get
            Set(value As String)
                _TimeLastViewed = value
            End Set
        End Property
        Private _TimeLastViewed As String = ""

        Public Property RFU As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_RFU), _C_RFU_LEN, " "c, True)
            End Get
            Set(value As String)
                _RFU = value
            End Set
        End Property
        Private _RFU As String = ""

        Public ReadOnly Property Length As Integer
            Get
                Return _C_LENGTH
            End Get
        End Property

        ''' <summary>
        ''' A Nothing input becomes 170 spaces and parses to blank fields. Any length other than 170
        ''' returns Nothing, which ProcessGetWarrantPAYPDFList stores as a Nothing array element.
        ''' </summary>
        Public Function FromString(s As String) As WarrantPAYPDFList

            If s Is Nothing Then
                s = Space(Me.Length)
            End If

            If s.Length <> Me.Length Then
                Return Nothing
            End If

            ' Mid is 1-based, so idx starts at 1 and moves forward by each field's width.
            Dim idx As Integer = 1

            WarrantNumber = Mid(s, idx, _C_WARRANTNUMBER_LEN)
            idx += _C_WARRANTNUMBER_LEN

            DocumentID = Mid(s, idx, _C_DOCUMENTID_LEN)
            idx += _C_DOCUMENTID_LEN

            DocumentDate = Mid(s, idx, _C_DOCUMENTDATE_LEN)
            idx += _C_DOCUMENTDATE_LEN

            DocumentDescription = Mid(s, idx, _C_DOCUMENTDESCRIPTION_LEN)
            idx += _C_DOCUMENTDESCRIPTION_LEN

            FileType = Mid(s, idx, _C_FILETYPE_LEN)
            idx += _C_FILETYPE_LEN

            DocumentUploadDate = Mid(s, idx, _C_DOCUMENTUPLOADDATE_LEN)
            idx += _C_DOCUMENTUPLOADDATE_LEN

            ViewedCount = Mid(s, idx, _C_VIEWEDCOUNT_LEN)
            idx += _C_VIEWEDCOUNT_LEN

            RemoteUserID = Mid(s, idx, _C_REMOTEUSERID_LEN)
            idx += _C_REMOTEUSERID_LEN

            DateLastViewed = Mid(s, idx, _C_DATELASTVIEWED_LEN)
            idx += _C_DATELASTVIEWED_LEN

            TimeLastViewed = Mid(s, idx, _C_TIMELASTVIEWED_LEN)
            idx += _C_TIMELASTVIEWED_LEN

            RFU = Mid(s, idx, _C_RFU_LEN)
            idx += _C_RFU_LEN

            ' Returns Me, so the caller gets back the same instance it called FromString on.
            Return Me
        End Function
    End Class
    ''' <summary>
    ''' Request buffer for the APY PDF list. It has the PAY layout, with a 6-character Vendor in
    ''' place of the 9-character EmployeeSSN: 3 + 6 + 8 + 8 + 8 + 20 = 53 characters.
    ''' </summary>
    Public Class WarrantAPYPDFListParms
        Private Const _C_DISTRICT_LEN As Integer = 3
        Private Const _C_VENDOR_LEN As Integer = 6
        Private Const _C_WARRANTNUMBER_LEN As Integer = 8
        Private Const _C_FROMDATEPAID_LEN As Integer = 8
        Private Const _C_TODATEPAID_LEN As Integer = 8
        Private Const _C_RFU_LEN As Integer = 20

        Public Property District As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_District), _C_DISTRICT_LEN, "0"c, False)
            End Get
            Set(value As String)
                _District = value
            End Set
        End Property
        Private _District As String = ""

        Public Property Vendor As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_Vendor), _C_VENDOR_LEN, "0"c, False)
            End Get
            Set(value As String)
                _Vendor = value
            End Set
        End Property
        Private _Vendor As String = ""

        Public Property WarrantNumber As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_WarrantNumber), _C_WARRANTNUMBER_LEN, "0"c, False)
            End Get
            Set(value As String)
                _WarrantNumber = value
            End Set
        End Property
        Private _WarrantNumber As String = ""

        Public Property FromDatePaid As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_FromDatePaid), _C_FROMDATEPAID_LEN, "0"c, False)
            End Get
            Set(value As String)
                _FromDatePaid = value
            End Set
        End Property
        Private _FromDatePaid As String = ""

        Public Property ToDatePaid As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_ToDatePaid), _C_TODATEPAID_LEN, "0"c, False)
            End Get
            Set(value As String)
                _ToDatePaid = value
            End Set
        End Property
        Private _ToDatePaid As String = ""

        Public Property RFU As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_RFU), _C_RFU_LEN, " "c, True)
            End Get
            Set(value As String)
                _RFU = value
            End Set
        End Property
        Private _RFU As String = ""

        Public Function AsString() As String
            Dim sb As New System.Text.StringBuilder

            sb.Append(District)
            sb.Append(Vendor)
            sb.Append(WarrantNumber)
            sb.Append(FromDatePaid)
            sb.Append(ToDatePaid)
            sb.Append(RFU)

            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' Same 170-character row layout and parsing as WarrantPAYPDFList, filled from the APY list
    ''' request.
    ''' </summary>
    Public Class WarrantAPYPDFList
        Private Const _C_WARRANTNUMBER_LEN As Integer = 8
        Private Const _C_DOCUMENTID_LEN As Integer = 9
        Private Const _C_DOCUMENTDATE_LEN As Integer = 10
        Private Const _C_DOCUMENTDESCRIPTION_LEN As Integer = 60
        Private Const _C_FILETYPE_LEN As Integer = 4
        Private Const _C_DOCUMENTUPLOADDATE_LEN As Integer = 10
        Private Const _C_VIEWEDCOUNT_LEN As Integer = 4
        Private Const _C_REMOTEUSERID_LEN As Integer = 30
        Private Const _C_DATELASTVIEWED_LEN As Integer = 10
        Private Const _C_TIMELASTVIEWED_LEN As Integer = 5
        Private Const _C_RFU_LEN As Integer = 20
        Private Const _C_LENGTH As Integer = 170

        Private _Length As Integer

        Public Property WarrantNumber As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_WarrantNumber), _C_WARRANTNUMBER_LEN, "0"c, False)
            End Get
            Set(value As String)
                _WarrantNumber = value
            End Set
        End Property
        Private _WarrantNumber As String = ""

        Public Property DocumentID As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_DocumentID), _C_DOCUMENTID_LEN, "0"c, False)
            End Get
            Set(value As String)
                _DocumentID = value
            End Set
        End Property
        Private _DocumentID As String = ""

        Public Property DocumentDate As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_DocumentDate), _C_DOCUMENTDATE_LEN, " "c, True)
            End Get
            Set(value As String)
                _DocumentDate = value
            End Set
        End Property
        Private _DocumentDate As String = ""

        Public Property DocumentDescription As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_DocumentDescription), _C_DOCUMENTDESCRIPTION_LEN, " "c, True)
            End Get
            Set(value As String)
                _DocumentDescription = value
            End Set
        End Property
        Private _DocumentDescription As String = ""

        Public Property FileType As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_FileType), _C_FILETYPE_LEN, " "c, True)
            End Get
            Set(value As String)
                _FileType = value
            End Set
        End Property
        Private _FileType As String = ""

        Public Property DocumentUploadDate As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_DocumentUploadDate), _C_DOCUMENTUPLOADDATE_LEN, " "c, True)
            End Get
            Set(value As String)
                _DocumentUploadDate = value
            End Set
        End Property
        Private _DocumentUploadDate As String = ""

        Public Property ViewedCount As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_ViewedCount), _C_VIEWEDCOUNT_LEN, "0"c, False)
            End Get
            Set(value As String)
                _ViewedCount = value
            End Set
        End Property
        Private _ViewedCount As String = ""

        Public Property RemoteUserID As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_RemoteUserID), _C_REMOTEUSERID_LEN, " "c, True)
            End Get
            Set(value As String)
                _RemoteUserID = value
            End Set
        End Property
        Private _RemoteUserID As String = ""

        Public Property DateLastViewed As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_DateLastViewed), _C_DATELASTVIEWED_LEN, " "c, True)
            End Get
            Set(value As String)
                _DateLastViewed = value
            End Set
        End Property
        Private _DateLastViewed As String = ""

        Public Property TimeLastViewed As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_TimeLastViewed), _C_TIMELASTVIEWED_LEN, " "c, True)
            End Get
            Set(value As String)
                _TimeLastViewed = value
            End Set
        End Property
        Private _TimeLastViewed As String = ""

        Public Property RFU As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_RFU), _C_RFU_LEN, " "c, True)
            End Get
            Set(value As String)
                _RFU = value
            End Set
        End Property
        Private _RFU As String = ""

        Public ReadOnly Property Length As Integer
            Get
                Return _C_LENGTH
            End Get
        End Property

        Public Function FromString(s As String) As WarrantAPYPDFList

            If s Is Nothing Then
                s = Space(Me.Length)
            End If

            If s.Length <> Me.Length Then
                Return Nothing
            End If

            Dim idx As Integer = 1

            WarrantNumber = Mid(s, idx, _C_WARRANTNUMBER_LEN)
            idx += _C_WARRANTNUMBER_LEN

            DocumentID = Mid(s, idx, _C_DOCUMENTID_LEN)
            idx += _C_DOCUMENTID_LEN

            DocumentDate = Mid(s, idx, _C_DOCUMENTDATE_LEN)
            idx += _C_DOCUMENTDATE_LEN

            DocumentDescription = Mid(s, idx, _C_DOCUMENTDESCRIPTION_LEN)
            idx += _C_DOCUMENTDESCRIPTION_LEN

            FileType = Mid(s, idx, _C_FILETYPE_LEN)
            idx += _C_FILETYPE_LEN

            DocumentUploadDate = Mid(s, idx, _C_DOCUMENTUPLOADDATE_LEN)
            idx += _C_DOCUMENTUPLOADDATE_LEN

            ViewedCount = Mid(s, idx, _C_VIEWEDCOUNT_LEN)
            idx += _C_VIEWEDCOUNT_LEN

            RemoteUserID = Mid(s, idx, _C_REMOTEUSERID_LEN)
            idx += _C_REMOTEUSERID_LEN

            DateLastViewed = Mid(s, idx, _C_DATELASTVIEWED_LEN)
            idx += _C_DATELASTVIEWED_LEN

            TimeLastViewed = Mid(s, idx, _C_TIMELASTVIEWED_LEN)
            idx += _C_TIMELASTVIEWED_LEN

            RFU = Mid(s, idx, _C_RFU_LEN)
            idx += _C_RFU_LEN

            Return Me
        End Function
    End Class

    ''' <summary>
    ''' Shared between GetWarrantPAYPDFLists and its handler. The array is the return value and
    ''' stays Nothing unless a "03" reply is parsed. On "04" the public error field receives the
    ''' server text, so callers can tell a rejection from a reply with no usable records.
    ''' </summary>
    Private Shared _GetWarrantPAYPDFListResult As WarrantPAYPDFList
    Private Shared _GetWarrantPAYPDFListResults() As WarrantPAYPDFList
    Public Shared _GetWarrantPAYPDFListResultErrorMsg As String

    ''' <summary>
    ''' Lists PAY PDF documents matching parms with command 12 option 01 on task module WARR. The
    ''' wait has two phases: the first loop ends when the handler receives the reply and clears
    ''' _IsSearching, the second when it finishes parsing and clears _IsProcessing. After a Nothing
    ''' return, check _GetWarrantPAYPDFListResultErrorMsg to see whether the server sent a message.
    ''' </summary>
    Public Shared Function GetWarrantPAYPDFLists(ByRef SearchSocket As TELTANORSocketProxy,
                                                 ByVal parms As WarrantPAYPDFListParms) As WarrantPAYPDFList()

        Dim sQuery As String = parms.AsString()

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        ' Remove-then-add keeps one subscription of the handler, even when an earlier call ended
        ' before its handler detached itself.
        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantPAYPDFList
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantPAYPDFList

        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsSearching = True

        _GetWarrantPAYPDFListResult = New WarrantPAYPDFList()
        _GetWarrantPAYPDFListResults = Nothing
        _GetWarrantPAYPDFListResultErrorMsg = ""

        Dim sti As New ServerTaskInfo("GL01", "WARR", "GENERAL")
        Dim sci As New ServerCommandInfo(sti, "12", "01", "00", "N", sQuery)

        SearchSocket.SendCommand(sti, sci)
        Do While _IsSearching
            Application.DoEvents()
        Loop
        ' This function never raises _IsProcessing itself. When the handler parses the whole reply
        ' within one event, both flags are already clear and this loop passes straight through.
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetWarrantPAYPDFListResults
    End Function

    ''' <summary>
    ''' Raising _IsProcessing before clearing _IsSearching means the caller, moving from its first
    ''' wait loop to its second, finds the handler still marked busy until parsing ends.
    ''' </summary>
    Private Shared Sub ProcessGetWarrantPAYPDFList(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        'warr 12 01 retrieves warrant paypdf list
        If (MH.strCmd = "12") And (MH.strOption = "01") Then
            Try
                _IsProcessing = True
                _IsSearching = False

                RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantPAYPDFList
                RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

                Dim vTempRecords() As String = EntryPoint._SCB.Records

                Select Case MH.strStatus
                    Case "03"
                        ' Retrieve lastrec string array into resultant searchrec string array.
                        Dim searchRecsTemp() As String = modGlobal.SplitRecords(vTempRecords, CInt(MH.strRec_Size))

                        ' ReDim to Length - 1 gives one slot per split record; for three records
                        ' the array runs from 0 to 2.
                        ReDim _GetWarrantPAYPDFListResults(searchRecsTemp.Length() - 1)
                        With searchRecsTemp
                            For RecIndex As Integer = 0 To (searchRecsTemp.Length() - 1)
                                _GetWarrantPAYPDFListResult = New WarrantPAYPDFList()
                                _GetWarrantPAYPDFListResult = DirectCast(_GetWarrantPAYPDFListResult.FromString(searchRecsTemp(RecIndex)), WarrantPAYPDFList)
                                _GetWarrantPAYPDFListResults(RecIndex) = _GetWarrantPAYPDFListResult
                            Next
                        End With

                        _IsProcessing = False

                    Case "04"
                        ' On "04" the server's text is kept as the error message and the result
                        ' array stays Nothing.
                        _GetWarrantPAYPDFListResultErrorMsg = strInfo

                        _IsProcessing = False
                End Select

            Catch ex As Exception
            Finally
                _IsProcessing = False
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Shared result fields for the APY list request, used the same way as the PAY list fields.
    ''' </summary>
    Private Shared _GetWarrantAPYPDFListResult As WarrantAPYPDFList
    Private Shared _GetWarrantAPYPDFListResults() As WarrantAPYPDFList
    Public Shared _GetWarrantAPYPDFListResultErrorMsg As String

    ''' <summary>
    ''' Lists APY PDF documents with command 12 option 02. It follows the same register, send and
    ''' two-phase wait sequence as GetWarrantPAYPDFLists and uses the same shared wait flags.
    ''' </summary>
    Public Shared Function GetWarrantAPYPDFLists(ByRef SearchSocket As TELTANORSocketProxy,
                                                 ByVal parms As WarrantAPYPDFListParms) As WarrantAPYPDFList()

        Dim sQuery As String = parms.AsString()

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantAPYPDFList
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantAPYPDFList

        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsSearching = True

        _GetWarrantAPYPDFListResult = New WarrantAPYPDFList()
        _GetWarrantAPYPDFListResults = Nothing
        _GetWarrantAPYPDFListResultErrorMsg = ""

        Dim sti As New ServerTaskInfo("GL01", "WARR", "GENERAL")
        Dim sci As New ServerCommandInfo(sti, "12", "02", "00", "N", sQuery)

        SearchSocket.SendCommand(sti, sci)
        Do While _IsSearching
            Application.DoEvents()
        Loop
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetWarrantAPYPDFListResults
    End Function

    ''' <summary>
    ''' Mirrors ProcessGetWarrantPAYPDFList for option 02: records are split by the header's
    ''' strRec_Size and each one is parsed into a WarrantAPYPDFList, with Nothing where a record is
    ''' not 170 characters.
    ''' </summary>
    Private Shared Sub ProcessGetWarrantAPYPDFList(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        'warr 12 02 retrieves warrant APYPDF list
        If (MH.strCmd = "12") And (MH.strOption = "02") Then
            Try
                _IsProcessing = True
                _IsSearching = False

                RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantAPYPDFList
                RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

                Dim vTempRecords() As String = EntryPoint._SCB.Records

                Select Case MH.strStatus
                    Case "03"
                        ' Retrieve lastrec string array into resultant searchrec string array.
                        Dim searchRecsTemp() As String = modGlobal.SplitRecords(vTempRecords, CInt(MH.strRec_Size))

                        ReDim _GetWarrantAPYPDFListResults(searchRecsTemp.Length() - 1)
                        With searchRecsTemp
                            For RecIndex As Integer = 0 To (searchRecsTemp.Length() - 1)
                                _GetWarrantAPYPDFListResult = New WarrantAPYPDFList()
                                _GetWarrantAPYPDFListResult = DirectCast(_GetWarrantAPYPDFListResult.FromString(searchRecsTemp(RecIndex)), WarrantAPYPDFList)
                                _GetWarrantAPYPDFListResults(RecIndex) = _GetWarrantAPYPDFListResult
                            Next
                        End With

                        _IsProcessing = False

                    Case "04"
                        _GetWarrantAPYPDFListResultErrorMsg = strInfo

                        _IsProcessing = False
                End Select

            Catch ex As Exception
            Finally
                _IsProcessing = False
            End Try

        End If

    End Sub
#End Region

#Region "   GetWarrantPAYPDFs, ProcessGetWarrantPAYPDF"
    ''' <summary>
    ''' Request buffer for fetching PAY PDF files: District (3), DocumentID (9), WarrantNumber (8)
    ''' and EmployeeSSN (9), joined into 29 characters, each trimmed and '0'-padded by its getter.
    ''' </summary>
    Public Class WarrantPAYPDFParms
        Private Const _C_DISTRICT_LEN As Integer = 3
        Private Const _C_DOCUMENTID_LEN As Integer = 9
        Private Const _C_WARRANTNUMBER_LEN As Integer = 8
        Private Const _C_EMPLOYEESSN_LEN As Integer = 9

        Public Property District As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_District), _C_DISTRICT_LEN, "0"c, False)
            End Get
            Set(value As String)
                _District = value
            End Set
        End Property
        Private _District As String = ""

        Public Property DocumentID As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_DocumentID), _C_DOCUMENTID_LEN, "0"c, False)
            End Get
            Set(value As String)
                _DocumentID = value
            End Set
        End Property
        Private _DocumentID As String = ""

        Public Property WarrantNumber As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_WarrantNumber), _C_WARRANTNUMBER_LEN, "0"c, False)
            End Get
            Set(value As String)
                _WarrantNumber = value
            End Set
        End Property
        Private _WarrantNumber As String = ""

        Public Property EmployeeSSN As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_EmployeeSSN), _C_EMPLOYEESSN_LEN, "0"c, False)
            End Get
            Set(value As String)
                _EmployeeSSN = value
            End Set
        End Property
        Private _EmployeeSSN As String = ""

        Public Function AsString() As String
            Dim sb As New System.Text.StringBuilder

            sb.Append(District)
            sb.Append(DocumentID)
            sb.Append(WarrantNumber)
            sb.Append(EmployeeSSN)

            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' One fetched PAY PDF: a 13-character header (a 4-character FileType and a 9-character
    ''' FileSize), plus the file body as a Char array taken separately from the reply.
    ''' </summary>
    Public Class WarrantPAYPDF
        Private Const _C_FILETYPE_LEN As Integer = 4
        Private Const _C_FILESIZE_LEN As Integer = 9

        Public Property Length As Integer
            Get
                Return _Length
            End Get
            Set(value As Integer)
                _Length = value
            End Set
        End Property
        Private _Length As Integer

        Public Property FileType As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_FileType), _C_FILETYPE_LEN, " "c, True)
            End Get
            Set(value As String)
                _FileType = value
            End Set
        End Property
        Private _FileType As String = ""

        Public Property FileSize As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_FileSize), _C_FILESIZE_LEN, "0"c, False)
            End Get
            Set(value As String)
                _FileSize = value
            End Set
        End Property
        Private _FileSize As String = ""

        Public Property FileContents As Char()
            Get
                Return _FileContents
            End Get
            Set(value As Char())
                _FileContents = value
            End Set
        End Property
        Private _FileContents As Char()

        ''' <summary>
        ''' Only the header string is parsed; c is stored as given and must not be Nothing, because
        ''' its Length is read. Length is the header length plus the body length, for example 13 +
        ''' 1000 = 1013. A Nothing header returns Nothing.
        ''' </summary>
        Public Function FromString(s As String, c As Char()) As WarrantPAYPDF

            If s Is Nothing Then
                Return Nothing
            End If

            Dim idx As Integer = 1
            Length = s.Length + c.Length
            FileType = Mid(s, idx, _C_FILETYPE_LEN)
            idx += _C_FILETYPE_LEN

            FileSize = Mid(s, idx, _C_FILESIZE_LEN)
            idx += _C_FILESIZE_LEN

            FileContents = c

            Return Me
        End Function
    End Class
    ''' <summary>
    ''' Request buffer for APY PDF files: District (3), DocumentID (9), WarrantNumber (8) and
    ''' VendorNumber (6), 26 characters in all.
    ''' </summary>
    Public Class WarrantAPYPDFParms
        Private Const _C_DISTRICT_LEN As Integer = 3
        Private Const _C_DOCUMENTID_LEN As Integer = 9
        Private Const _C_WARRANTNUMBER_LEN As Integer = 8
        Private Const _C_VENDORNUMBER_LEN As Integer = 6

        Public Property District As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_District), _C_DISTRICT_LEN, "0"c, False)
            End Get
            Set(value As String)
                _District = value
            End Set
        End Property
        Private _District As String = ""

        Public Property DocumentID As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_DocumentID), _C_DOCUMENTID_LEN, "0"c, False)
            End Get
            Set(value As String)
                _DocumentID = value
            End Set
        End Property
        Private _DocumentID As String = ""

        Public Property WarrantNumber As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_WarrantNumber), _C_WARRANTNUMBER_LEN, "0"c, False)
            End Get
            Set(value As String)
                _WarrantNumber = value
            End Set
        End Property
        Private _WarrantNumber As String = ""

        Public Property VendorNumber As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_VendorNumber), _C_VENDORNUMBER_LEN, "0"c, False)
            End Get
            Set(value As String)
                _VendorNumber = value
            End Set
        End Property
        Private _VendorNumber As String = ""

        Public Function AsString() As String
            Dim sb As New System.Text.StringBuilder

            sb.Append(District)
            sb.Append(DocumentID)
            sb.Append(WarrantNumber)
            sb.Append(VendorNumber)

            Return sb.ToString
        End Function
    End Class

    ''' <summary>
    ''' Same 13-character header and separate body as WarrantPAYPDF, for APY documents.
    ''' </summary>
    Public Class WarrantAPYPDF
        Private Const _C_FILETYPE_LEN As Integer = 4
        Private Const _C_FILESIZE_LEN As Integer = 9

        Public Property FileType As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_FileType), _C_FILETYPE_LEN, " "c, True)
            End Get
            Set(value As String)
                _FileType = value
            End Set
        End Property
        Private _FileType As String = ""

        Public Property FileSize As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_FileSize), _C_FILESIZE_LEN, "0"c, False)
            End Get
            Set(value As String)
                _FileSize = value
            End Set
        End Property
        Private _FileSize As String = ""

        Public Property FileContents As Char()
            Get
                Return _FileContents
            End Get
            Set(value As Char())
                _FileContents = value
            End Set
        End Property
        Private _FileContents As Char()

        Public Property Length As Integer
            Get
                Return _Length
            End Get
            Set(value As Integer)
                _Length = value
            End Set
        End Property
        Private _Length As Integer

        ''' <summary>
        ''' Parses exactly as WarrantPAYPDF.FromString: header fields come from s, the body is
        ''' stored from C, and Length = s.Length + C.Length.
        ''' </summary>
        Public Function FromString(s As String, C As Char()) As WarrantAPYPDF

            If s Is Nothing Then
                Return Nothing
            End If

            Dim idx As Integer = 1

            Length = s.Length + C.Length
            FileType = Mid(s, idx, _C_FILETYPE_LEN)
            idx += _C_FILETYPE_LEN

            FileSize = Mid(s, idx, _C_FILESIZE_LEN)
            idx += _C_FILESIZE_LEN

            FileContents = C

            Return Me
        End Function
    End Class

    ''' <summary>
    ''' Result fields for GetWarrantPAYPDFs; the array holds one WarrantPAYPDF per entry found in
    ''' the reply.
    ''' </summary>
    Private Shared _GetWarrantPAYPDFResult As WarrantPAYPDF
    Private Shared _GetWarrantPAYPDFResults() As WarrantPAYPDF
    Public Shared _GetWarrantPAYPDFResultErrorMsg As String

    ''' <summary>
    ''' Fetches PAY PDF files with command 12 option 03 and waits in two phases, like the list
    ''' calls. The reply is not split into fixed-width records: the handler walks a joined stream of
    ''' header-plus-body entries, taking each entry's length from its own header.
    ''' </summary>
    Public Shared Function GetWarrantPAYPDFs(ByRef SearchSocket As TELTANORSocketProxy,
                                             ByVal parms As WarrantPAYPDFParms) As WarrantPAYPDF()

        Dim sQuery As String = parms.AsString()

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantPAYPDF
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantPAYPDF

        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsSearching = True

        _GetWarrantPAYPDFResult = New WarrantPAYPDF()
        _GetWarrantPAYPDFResults = Nothing
        _GetWarrantPAYPDFResultErrorMsg = ""

        Dim sti As New ServerTaskInfo("GL01", "WARR", "GENERAL")
        Dim sci As New ServerCommandInfo(sti, "12", "03", "00", "N", sQuery)

        SearchSocket.SendCommand(sti, sci)
        Do While _IsSearching
            Application.DoEvents()
        Loop
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetWarrantPAYPDFResults


    End Function

    ''' <summary>
    ''' Each entry in the joined reply is a 13-character header followed by a body whose length is
    ''' header characters 5-13 read as a number. If the size field reads 000001000, the body is the
    ''' next 1000 characters and the next entry starts 1013 characters after this one.
    ''' </summary>
    Private Shared Sub ProcessGetWarrantPAYPDF(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        'warr 12 03 retrieves warrant paypdf
        If (MH.strCmd = "12") And (MH.strOption = "03") Then
            Try
                _IsProcessing = True
                _IsSearching = False

                RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantPAYPDF
                RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

                Dim vTempRecords() As String = EntryPoint._SCB.Records

                Select Case MH.strStatus
                    Case "03"

                        ' Retrieve lastrec string array into resultant searchrec string array.

                        Dim s As String = Join(vTempRecords, "")
                        ' RecSize is the header width: 4 for FileType plus 9 for FileSize.
                        Dim RecSize As Integer = 13
                        ' Len is the length of the whole joined reply; it stays fixed while s is
                        ' shortened below.
                        Dim Len As Integer = s.Length
                        Dim PDFLength As Integer

                        ' A non-numeric size field in the first header ends processing with the
                        ' result array still Nothing.
                        If IsNumeric(Mid(s, 5, 9)) Then
                            PDFLength = CInt(Mid(s, 5, 9))
                        Else
                            _IsProcessing = False
                            Exit Sub
                        End If
                        Dim searchRecsTemp(0) As String
                        Dim theseBytes As New List(Of Char())
                        ' ToCharArray(13, PDFLength) takes the body that follows the header. If
                        ' the reply is shorter than the header says, it throws, and the outer
                        ' Catch ends the handler with the result still Nothing.
                        Dim byts() As Char = s.ToCharArray(RecSize, PDFLength)
                        Try
                            theseBytes.Add(byts)
                        Catch ex As Exception
                        End Try

                        ' Mid is 1-based, so Mid(s, 1, 13) is exactly the header that ToCharArray
                        ' skipped with its 0-based start of 13.
                        searchRecsTemp(0) = Mid(s, 1, RecSize)

                        ReDim _GetWarrantPAYPDFResults(searchRecsTemp.Length() - 1)

                        ' Each pass drops the current entry (PDFLength + 13 characters) from s and
                        ' reads the next header. The loop stops when Len no longer exceeds the
                        ' current entry's span or when a size field is not numeric; once s is used
                        ' up, Mid returns an empty string, which IsNumeric rejects.
                        While Len > PDFLength + RecSize
                            s = Mid(s, PDFLength + RecSize + 1)
                            If IsNumeric(Mid(s, 5, 9)) Then
                                PDFLength = CInt(Mid(s, 5, 9))
                            Else
                                _IsProcessing = False
                                Exit While
                            End If
                            ' ReDim Preserve to the current Length adds one slot to the header
                            ' array, and the second statement on the line fills it with the new
                            ' header.
                            ReDim Preserve searchRecsTemp(searchRecsTemp.Length()) : searchRecsTemp(searchRecsTemp.Length - 1) = Mid(s, 1, RecSize)

                            byts = s.ToCharArray(RecSize, PDFLength)
                            Try
                                theseBytes.Add(byts)
                            Catch ex As Exception
                            End Try
                            ' Keeps the result array the same length as the header array.
                            ReDim Preserve _GetWarrantPAYPDFResults(searchRecsTemp.Length - 1)
                        End While


                        ' Headers and bodies are paired by index, so theseBytes and searchRecsTemp
                        ' must hold the same number of items.
                        With searchRecsTemp
                            For RecIndex As Integer = 0 To (searchRecsTemp.Length() - 1)
                                _GetWarrantPAYPDFResult = New WarrantPAYPDF()
                                _GetWarrantPAYPDFResult = DirectCast(_GetWarrantPAYPDFResult.FromString(searchRecsTemp(RecIndex), theseBytes.Item(RecIndex)), WarrantPAYPDF)
                                _GetWarrantPAYPDFResults(RecIndex) = _GetWarrantPAYPDFResult
                            Next
                        End With

                        _IsProcessing = False

                    Case "04"
                        ' A "04" status leaves the array Nothing and keeps the server text as the
                        ' error message.
                        _GetWarrantPAYPDFResultErrorMsg = strInfo

                        _IsProcessing = False
                End Select

            Catch ex As Exception
            Finally
                _IsProcessing = False
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Result fields for GetWarrantAPYPDFs, used the same way as the PAY PDF fields.
    ''' </summary>
    Private Shared _GetWarrantAPYPDFResult As WarrantAPYPDF
    Private Shared _GetWarrantAPYPDFResults() As WarrantAPYPDF
    Public Shared _GetWarrantAPYPDFResultErrorMsg As String

    ''' <summary>
    ''' Fetches APY PDF files using a WarrantAPYPDFParms buffer. The command and option sent here,
    ''' 12 and 03, are the values ProcessGetWarrantAPYPDF accepts.
    ''' </summary>
    Public Shared Function GetWarrantAPYPDFs(ByRef SearchSocket As TELTANORSocketProxy,
                                             ByVal parms As WarrantAPYPDFParms) As WarrantAPYPDF()

        Dim sQuery As String = parms.AsString()

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantAPYPDF
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantAPYPDF

        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsSearching = True

        _GetWarrantAPYPDFResult = New WarrantAPYPDF()
        _GetWarrantAPYPDFResults = Nothing
        _GetWarrantAPYPDFResultErrorMsg = ""

        Dim sti As New ServerTaskInfo("GL01", "WARR", "GENERAL")
        Dim sci As New ServerCommandInfo(sti, "12", "03", "00", "N", sQuery)

        SearchSocket.SendCommand(sti, sci)
        Do While _IsSearching
            Application.DoEvents()
        Loop
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetWarrantAPYPDFResults


    End Function

    ''' <summary>
    ''' Same stream walk as ProcessGetWarrantPAYPDF: 13-character headers, body length from header
    ''' characters 5-13, and bodies copied into Char arrays and paired with their headers by index
    ''' into WarrantAPYPDF objects.
    ''' </summary>
    Private Shared Sub ProcessGetWarrantAPYPDF(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        'warr 12 03 retrieves warrant apypdf
        If (MH.strCmd = "12") And (MH.strOption = "03") Then
            Try
                _IsProcessing = True
                _IsSearching = False

                RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetWarrantAPYPDF
                RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

                Dim vTempRecords() As String = EntryPoint._SCB.Records

                Select Case MH.strStatus
                    Case "03"
                        ' Retrieve lastrec string array into resultant searchrec string array.

                        Dim s As String = Join(vTempRecords, "")
                        Dim RecSize As Integer = 13
                        Dim Len As Integer = s.Length
                        Dim PDFLength As Integer

                        If IsNumeric(Mid(s, 5, 9)) Then
                            PDFLength = CInt(Mid(s, 5, 9))
                        Else
                            _IsProcessing = False
                            Exit Sub
                        End If

                        Dim searchRecsTemp(0) As String
                        Dim theseBytes As New List(Of Char())

                        Dim byts() As Char = s.ToCharArray(RecSize, PDFLength)
                        Try
                            theseBytes.Add(byts)
                        Catch ex As Exception
                        End Try

                        searchRecsTemp(0) = Mid(s, 1, RecSize)

                        ReDim _GetWarrantAPYPDFResults(searchRecsTemp.Length() - 1)

                        ' Same stop rules as the PAY loop: the span test against the original Len,
                        ' or a size field that is not numeric.
                        While Len > PDFLength + RecSize
                            s = Mid(s, PDFLength + RecSize + 1)

                            If IsNumeric(Mid(s, 5, 9)) Then
                                PDFLength = CInt(Mid(s, 5, 9))
                            Else
                                _IsProcessing = False
                                Exit While
                            End If
                            ReDim Preserve searchRecsTemp(searchRecsTemp.Length()) : searchRecsTemp(searchRecsTemp.Length - 1) = Mid(s, 1, RecSize)

                            byts = s.ToCharArray(RecSize, PDFLength)
                            Try
                                theseBytes.Add(byts)
                            Catch ex As Exception
                            End Try
                            ReDim Preserve _GetWarrantAPYPDFResults(searchRecsTemp.Length - 1)
                        End While


                        With searchRecsTemp
                            For RecIndex As Integer = 0 To (searchRecsTemp.Length() - 1)
                                _GetWarrantAPYPDFResult = New WarrantAPYPDF()
                                _GetWarrantAPYPDFResult = DirectCast(_GetWarrantAPYPDFResult.FromString(searchRecsTemp(RecIndex), theseBytes.Item(RecIndex)), WarrantAPYPDF)
                                _GetWarrantAPYPDFResults(RecIndex) = _GetWarrantAPYPDFResult
                            Next
                        End With

                        _IsProcessing = False

                    Case "04"
                        _GetWarrantAPYPDFResultErrorMsg = strInfo

                        _IsProcessing = False
                End Select

            Catch ex As Exception
            Finally
                _IsProcessing = False
            End Try

        End If

    End Sub

#End Region

#Region "   GetProgramOption"
    ''' <summary>
    ''' Last PROGRAM_OPTION parsed by ProcessProgramOption. It is not reset per call, so a wait that
    ''' ends by timeout returns the previous record.
    ''' </summary>
    Private Shared _Program_Option As GLDSYS.PROGRAM_OPTION

    ''' <summary>
    ''' Looks up a program option record with command 09 option 04 through
    ''' EntryPoint._MySocketProxy. Dino and strProgramOpt are sent joined with no padding, so
    ''' callers must pass both already at their wire widths.
    ''' </summary>
    Public Shared Function GetProgramOption(ByVal Dino As String, ByVal strProgramOpt As String) As GLDSYS.PROGRAM_OPTION

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()

        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessProgramOption
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessProgramOption

        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        With EntryPoint._MySocketProxy
            Dim SendStr As String = Dino & strProgramOpt
            Dim sti As New ServerTaskInfo("GLD", "GLD", "GENERAL")
            .SendCommand(sti, New ServerCommandInfo(sti, "09", "04", "00", "y", SendStr))
        End With

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _Program_Option

    End Function

    ''' <summary>
    ''' Unlike most handlers here, it does not test the command or option: the first
    ''' NotifyReceiveComplete after registration is taken as the reply, whatever request it answers.
    ''' </summary>
    Protected Friend Shared Sub ProcessProgramOption(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessProgramOption

        _IsProcessing = True

        Dim tempRecords() As String = EntryPoint._SCB.Records

        Dim PO As New TELTANORSystem.Databases.GLDSYS.PROGRAM_OPTION(Nothing)
        ' Object.Equals(x, Nothing) is True only when the first cached record is Nothing. In that
        ' case the PROGRAM_OPTION built from Nothing is returned.
        If Not (Object.Equals(tempRecords(0), Nothing)) Then
            PO = PO.FromString(tempRecords(0), EntryPoint._MySocketProxy.ServerDataType)
        End If

        Application.DoEvents()
        _Program_Option = PO
        _IsProcessing = False
    End Sub
#End Region

#Region "   GetVendorRecord"
    ''' <summary>
    ''' Wraps one GLDSYS.VENDOR record. SIZE is a property, so unlike the Shared ReadOnly sizes
    ''' elsewhere it is recomputed from the current ServerDataType each time it is read.
    ''' </summary>
    Public Class VendorRecord

        Public Shared ReadOnly Property SIZE() As Integer
            Get
                Return GLDSYS.VENDOR.GetSize(EntryPoint._MySocketProxy.ServerDataType)

            End Get
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Parses theString at once, using the current ServerDataType.
        ''' </summary>
        Public Sub New(theString As String)
            Me.New()
            FromString(theString)
        End Sub

        Private _value As New GLDSYS.VENDOR(Nothing)

        ''' <summary>
        ''' Not set anywhere in this class; it stays Nothing unless a caller assigns it.
        ''' </summary>
        Property HoldMessage As String = Nothing

        Public ReadOnly Property Value As GLDSYS.VENDOR
            Get
                Return _value
            End Get
        End Property

        Public Sub FromString(theString As String)
            _value = _value.FromString(theString, EntryPoint._MySocketProxy.ServerDataType)
        End Sub
    End Class

    Private Shared _GetVendorRecordResult As VendorRecord

    ''' <summary>
    ''' Request buffer for one vendor: ToString joins District fitted to 2 characters and
    ''' VendorNumber fitted to 6, both '0'-padded, giving SIZE = 8 characters.
    ''' </summary>
    Public Class GetVendorRecordParms
        Public Shared ReadOnly SIZE As Integer = 8

        Private _district As String
        Private _vendorNumber As String

        Public Sub New(dist As String, ipVendorNumber As String)
            _district = dist
            _vendorNumber = ipVendorNumber
        End Sub

        Public Overrides Function ToString() As String
            Dim sb As New Text.StringBuilder(SIZE)
            sb.Append(CoreRoutines.GetFixedLengthString(District, 2, "0"c, False))
            sb.Append(CoreRoutines.GetFixedLengthString(VendorNumber, 6, "0"c, False))
            Return sb.ToString
        End Function

        Public ReadOnly Property District As String
            Get
                Return _district
            End Get
        End Property

        Public ReadOnly Property VendorNumber As String
            Get
                Return _vendorNumber
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Fetches one AP vendor record by district and vendor number with command 50 option 21, using
    ''' the same two-phase wait as the warrant calls. The result is reset to Nothing before sending,
    ''' so a timeout or an empty reply returns Nothing.
    ''' </summary>
    Friend Shared Function GetVendorRecord(ByRef SearchSocket As TELTANORSocketProxy,
                                           Spec As GetVendorRecordParms) As VendorRecord

        Dim sPARMS As String = Spec.ToString()

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetVendorRecord
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsSearching = True
        _GetVendorRecordResult = Nothing

        Dim ssi As New ServerTaskInfo("GLD", "GLD", "GENERAL")
        SearchSocket.SendCommand(ssi, New ServerCommandInfo(ssi, "50", "21", "00", "N", sPARMS))

        Do While _IsSearching
            Application.DoEvents()
        Loop
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetVendorRecordResult
    End Function

    ''' <summary>
    ''' Parses only the first SIZE-character record of the reply and does not look at the reply's
    ''' status.
    ''' </summary>
    Private Shared Sub ProcessGetVendorRecord(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        'Command 50 Option 21 Retrieves an AP vendor record.
        If ((MH.strCmd = "50") And (MH.strOption = "21")) Then
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetVendorRecord

            _IsProcessing = True
            _IsSearching = False

            Dim vTempRecords() As String = EntryPoint._SCB.Records

            ' An empty first record slot means no vendor came back; the result stays Nothing.
            If vTempRecords(LBound(vTempRecords)) Is Nothing Then 'No Record(s)
                _IsProcessing = False
                Exit Sub
            End If

            ' Retrieve lastrec string array into resultant searchrec string array.
            Dim searchRecsTemp() As String = modGlobal.SplitRecords(vTempRecords, VendorRecord.SIZE)

            _GetVendorRecordResult = New VendorRecord(searchRecsTemp(0))
            _IsProcessing = False
        End If

    End Sub


#End Region

#Region "   GetVendorHoldMessage"
    ''' <summary>
    ''' Returns the hold message text for a vendor, or Nothing. The message table is loaded once, on
    ''' first need, through GetVendorHoldMessageInfo. A flag that HPYesNoToBoolean treats as yes
    ''' gives the trimmed default message. A flag that parses as an integer picks that entry of
    ''' ProgOptionMessages, counting from 0, so "03" gives the fourth 30-character piece.
    ''' </summary>
    Friend Shared Function GetVendorHoldMessage(V As VendorRecord) As String
        If V Is Nothing Then Return Nothing

        'Lazy load the _VendorHoldMsgInfo variable; the rust is we may not come close to using this.
        If Not _VendorHoldMsgLoaded Then
            ' The table is loaded for the user's district and year from TELTANORClass, not for the
            ' district of V.
            _VendorHoldMsgInfo = GetVendorHoldMessageInfo(EntryPoint._MySocketProxy, New VendorHoldMessageInfoRequestBuffer(TELTANORClass.UserDiNo, TELTANORClass.UserYear))
            _VendorHoldMsgLoaded = True
        End If

        If _VendorHoldMsgInfo Is Nothing Then Return Nothing

        ' If hold message flag is true, print default vendor message.
        ' Else if the hold message flag is a two-digit numeric string,
        ' use it as an index into our program's fixed list.
        ' Otherwise we return nothing as there is no hold message to print.

        With V.Value
            Dim msgFlag As String = .MsgFlag

            ' The yes test comes first, so a flag accepted by both HPYesNoToBoolean and IsNumeric
            ' gets the default message.
            If HPYesNoToBoolean(msgFlag) Then
                Return Trim(_VendorHoldMsgInfo.DefaultMessage)
            ElseIf IsNumeric(msgFlag) Then
                Dim idx As Integer = 0
                ' IsNumeric accepts forms such as "1.5" that Integer.TryParse rejects; those reach
                ' the Else and return Nothing.
                If Integer.TryParse(msgFlag, idx) Then
                    Dim s As String = Nothing
                    Try
                        ' An index outside the array, including a negative one, throws and is
                        ' caught, so such flags return Nothing. The entry is returned untrimmed,
                        ' unlike the default message.
                        s = _VendorHoldMsgInfo.ProgOptionMessages(idx)
                    Catch ex As Exception
                    End Try
                    Return s
                Else
                    Return Nothing
                End If
            Else
                Return Nothing
            End If
        End With

    End Function

    ''' <summary>
    ''' Same lookup as the VendorRecord overload, but takes the flag directly. A null, empty or
    ''' blank flag returns Nothing before the table is loaded, so this overload loads it only for a
    ''' non-blank flag.
    ''' </summary>
    Friend Shared Function GetVendorHoldMessage(VendorMsgFlag As String) As String
        If String.IsNullOrEmpty(VendorMsgFlag) OrElse CoreRoutines.BlankStringValue(VendorMsgFlag) Then Return Nothing

        'Lazy load the _VendorHoldMsgInfo variable; the rust is we may not come close to using this.
        If Not _VendorHoldMsgLoaded Then
            _VendorHoldMsgInfo = GetVendorHoldMessageInfo(EntryPoint._MySocketProxy, New VendorHoldMessageInfoRequestBuffer(TELTANORClass.UserDiNo, TELTANORClass.UserYear))
            _VendorHoldMsgLoaded = True
        End If

        If _VendorHoldMsgInfo Is Nothing Then Return Nothing

        ' If hold message flag is true, print default vendor message.
        ' Else if the hold message flag is a two-digit numeric string,
        ' use it as an index into our program's fixed list.
        ' Otherwise we return nothing as there is no hold message to print.

        Dim msgFlag As String = VendorMsgFlag

        If HPYesNoToBoolean(msgFlag) Then
            Return Trim(_VendorHoldMsgInfo.DefaultMessage)
        ElseIf IsNumeric(msgFlag) Then
            Dim idx As Integer = 0
            If Integer.TryParse(msgFlag, idx) Then
                Dim s As String = Nothing
                Try
                    s = _VendorHoldMsgInfo.ProgOptionMessages(idx)
                Catch ex As Exception
                End Try
                Return s
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Returns The1099Stuff, the 18-character block at offset 35 of the hold message info, for one
    ''' year, or an empty string when none is found. A missing or non-numeric FY2 falls back to
    ''' TELTANORClass.UserYear, and the value is trimmed and fitted to two characters with '0'
    ''' padding. The user's own year reuses the lazily loaded table; any other year sends a fresh
    ''' request whose result is not kept here.
    ''' </summary>
    Friend Shared Function GetVendorHoldMessage1099Stuff(Optional FY2 As String = "") As String
        If String.IsNullOrEmpty(FY2) OrElse Not IsNumeric(FY2) Then FY2 = TELTANORClass.UserYear
        Dim sbyr As String = FY2.Trim
        FY2 = CoreRoutines.GetFixedLengthString(sbyr, 2, "0"c, False)
        If FY2 = TELTANORClass.UserYear Then
            If Not _VendorHoldMsgLoaded Then
                _VendorHoldMsgInfo = GetVendorHoldMessageInfo(EntryPoint._MySocketProxy, New VendorHoldMessageInfoRequestBuffer(TELTANORClass.UserDiNo, TELTANORClass.UserYear))
                _VendorHoldMsgLoaded = True
            End If
            If _VendorHoldMsgInfo IsNot Nothing AndAlso _VendorHoldMsgInfo.The1099Stuff IsNot Nothing Then
                Return _VendorHoldMsgInfo.The1099Stuff
            End If
        Else
            ' This request also replaces GetVendorHoldMessageInfo's remembered spec and result, so
            ' the next call to that function for the user's year sends a new request.
            ' _VendorHoldMsgInfo itself is left unchanged.
            Dim _VHMInfo As VendorHoldMessageInfo = GetVendorHoldMessageInfo(EntryPoint._MySocketProxy, New VendorHoldMessageInfoRequestBuffer(TELTANORClass.UserDiNo, FY2))
            If _VHMInfo IsNot Nothing AndAlso _VHMInfo.The1099Stuff IsNot Nothing Then
                Return _VHMInfo.The1099Stuff
            End If
        End If
        Return ""
    End Function

#End Region

#Region "   GetVendorHoldMessageInfo"

    ''' <summary>
    ''' The request is the 4-character district and year buffer. The result is cached until a request
    ''' with a different Spec is made.
    ''' </summary>
    Public Shared Function GetVendorHoldMessageInfo(ByRef SearchSocket As TELTANORSocketProxy, Spec As VendorHoldMessageInfoRequestBuffer) As VendorHoldMessageInfo
        ' A request is sent on the first call and whenever Spec differs from the last request. A
        ' later call with the same Spec returns the earlier result, including a Nothing result.
        Static sCalled As Boolean = False
        Static sLastSpec As String = Nothing

        ' get default hold message from GLDSYS
        If sCalled AndAlso Spec.ToString() = sLastSpec Then Return _GetVendorHoldMessageInfoResult
        sCalled = True
        sLastSpec = Spec.ToString()
        ' Cleared before sending, so a wait that ends by timeout leaves Nothing as the remembered
        ' result for this Spec.
        _GetVendorHoldMessageInfoResult = Nothing

        Dim sParms As String = Spec.ToString()

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetVendorHoldMessageInfo
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        Dim sti As New ServerTaskInfo("GLD", "GLD", "GENERAL")
        SearchSocket.SendCommand(sti, New ServerCommandInfo(sti, "52", "11", "00", "N", sParms))

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetVendorHoldMessageInfoResult
    End Function

    ''' <summary>
    ''' Status "00" with text is parsed through VendorHoldMessageInfo.Parse, and "04" gives Nothing.
    ''' Other statuses leave the Nothing set before sending, and every matching reply clears the
    ''' wait flag.
    ''' </summary>
    Private Shared Sub ProcessGetVendorHoldMessageInfo(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        'Command 52 Option 11 Retrieves Vendor Hold Message Info.
        If (MH.strCmd = "52") And (MH.strOption = "11") Then
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetVendorHoldMessageInfo

            Select Case MH.strStatus
                Case "00"
                    If strInfo Is Nothing Then
                        _IsProcessing = False
                        Exit Sub
                    End If

                    _GetVendorHoldMessageInfoResult = VendorHoldMessageInfo.Parse(strInfo)

                Case "04"
                    _GetVendorHoldMessageInfoResult = Nothing

            End Select

            _IsProcessing = False
        End If

    End Sub

    Private Shared _GetVendorHoldMessageInfoResult As VendorHoldMessageInfo

#Region "   VendorHoldMessageInfo"
    ''' <summary>
    ''' Parsed form of the hold message reply, SIZE = 407 characters: district (2), year (2),
    ''' security flags (31), The1099Stuff (18), default message (30), 300 characters split into
    ''' 30-character program option messages, and ObjectStuff (24).
    ''' </summary>
    Public Class VendorHoldMessageInfo

        Public Shared ReadOnly SIZE As Integer = 407

        Public Shared Function Parse(str As String) As VendorHoldMessageInfo
            ' Blank or Nothing input returns Nothing. A shorter non-blank reply is fitted to 407
            ' characters with space padding before the Substring calls, which need that length.
            If String.IsNullOrEmpty(Trim(str)) Then Return Nothing

            If str.Length < VendorHoldMessageInfo.SIZE Then str = CoreRoutines.GetFixedLengthString(str, VendorHoldMessageInfo.SIZE, " "c, True)
            Return New VendorHoldMessageInfo() With {
                ._district = str.Substring(0, 2),
                ._year = str.Substring(2, 2),
                ._securityFlags = str.Substring(4, 31),
                ._1099Stuff = str.Substring(35, 18),
                ._defaultMessage = str.Substring(53, 30),
                ._progOptionMessages = SplitStringIntoFixedSizeStringArray(str.Substring(83, 300), 30),
                ._objectStuff = str.Substring(383, 24)
           }

        End Function

        Public ReadOnly Property DefaultMessage As String
            Get
                Return _defaultMessage
            End Get
        End Property

        Public ReadOnly Property ObjectStuff As String
            Get
                Return _objectStuff
            End Get
        End Property

        ''' <summary>
        ''' Returns the internal array itself, so a caller who changes an element changes what
        ''' GetVendorHoldMessage returns later.
        ''' </summary>
        Public ReadOnly Property ProgOptionMessages As String()
            Get
                Return _progOptionMessages
            End Get
        End Property

        Public ReadOnly Property The1099Stuff As String
            Get
                Return _1099Stuff
            End Get
        End Property

        Public ReadOnly Property District As String
            Get
                Return _district
            End Get
        End Property

        Private _district As String
        Private _year As String
        Private _securityFlags As String
        Private _1099Stuff As String
        Private _defaultMessage As String
        Private _progOptionMessages As String()
        Private _objectStuff As String

        Public ReadOnly Property SecurityFlags As String
            Get
                Return _securityFlags
            End Get
        End Property

        Public ReadOnly Property Year As String
            Get
                Return _year
            End Get
        End Property

    End Class
#End Region

#Region "   VendorHoldMessageInfoRequestBuffer"
    ''' <summary>
    ''' Request key for the hold message info: district and year, each fitted to two characters with
    ''' '0' padding, 4 characters in all. GetVendorHoldMessageInfo compares ToString results to
    ''' decide whether to reuse its last answer, so two buffers with the same padded values count as
    ''' the same request.
    ''' </summary>
    Public Class VendorHoldMessageInfoRequestBuffer

        Public Sub New(dist As String, year As String)
            MyBase.New()
            _district = dist
            _year = year
        End Sub

        Public Overrides Function ToString() As String
            Dim sbr As New System.Text.StringBuilder()
            With sbr
                .Append(CoreRoutines.GetFixedLengthString(_district, 2, "0"c, False))
                .Append(CoreRoutines.GetFixedLengthString(_year, 2, "0"c, False))
            End With
            Return sbr.ToString
        End Function

        Private _district As String
        Private _year As String

    End Class
#End Region

#End Region

#Region "   GetVendorAddtlAddressRecord"
    Public Class VendorAddtlAddressRecord

        Public Shared ReadOnly SIZE As Integer = 282

        Shared Function FromString(theString As String) As VendorAddtlAddressRecord
            ' Null, empty or short input returns Nothing. Longer input is accepted, and characters
            ' past 282 are ignored.
            If String.IsNullOrEmpty(theString) Then Return Nothing
            If theString.Length < VendorAddtlAddressRecord.SIZE Then Return Nothing

            Dim v As New VendorAddtlAddressRecord() With {
                ._diNo = theString.Substring(0, 2),
                ._vendorNumber = theString.Substring(2, 6),
                ._vendorAddressNumber = theString.Substring(8, 2),
                ._vendorName = theString.Substring(10, 30),
                ._vendorAddress1 = theString.Substring(40, 30),
                ._vendorAddress2 = theString.Substring(70, 30),
                ._vendorAddress3 = theString.Substring(100, 30),
                ._vendorCity = theString.Substring(130, 18),
                    ._vendorState = theString.Substring(148, 2),
                    ._vendorZIP = theString.Substring(150, 10),
                ._comment = theString.Substring(160, 50),
                ._type = theString.Substring(210, 2),
                ._parmData = theString.Substring(212, 50),
                ._auditDate = GetDateFromCCYYMMDDString(theString.Substring(262, 8)),
                ._auditID = theString.Substring(270, 4)}
            ' The 8-character time field is parsed as an integer and formatted by HPTimetoStrMulti
            ' as HH:mm:ss. When it does not parse, TryParse leaves 0, and 0 is what gets
            ' formatted.
            Dim tyme As Integer
            Integer.TryParse(theString.Substring(274, 8), tyme)
            v._auditTime = HPTimetoStrMulti(tyme, "HH:mm:ss")
            Return v
        End Function

        ''' <summary>
        ''' Builds a printable address block. The trimmed name goes on its own line, then each
        ''' non-blank address line on its own line, then one line with city, state and ZIP, whose
        ''' separators are adjusted for blank parts. When all three are present, that last line
        ''' reads city, comma and space, state, space, ZIP.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim sbr As New Text.StringBuilder()
            With sbr
                .AppendLine(Trim(VendorName))
                If Not String.IsNullOrEmpty(Trim(VendorAddress1)) Then
                    .AppendLine(VendorAddress1.Trim)
                End If
                If Not String.IsNullOrEmpty(Trim(VendorAddress2)) Then
                    .AppendLine(VendorAddress2.Trim)
                End If
                If Not String.IsNullOrEmpty(Trim(VendorAddress3)) Then
                    .AppendLine(VendorAddress3.Trim)
                End If
                If Not String.IsNullOrEmpty(Trim(VendorCity)) Then
                    .Append(VendorCity.Trim)
                    .Append(", ")
                End If
                If Not String.IsNullOrEmpty(Trim(VendorState)) Then
                    .Append(VendorState.Trim)
                    .Append(" ")
                ElseIf Not String.IsNullOrEmpty(Trim(VendorCity)) Then
                    Try
                        .Remove((.Length - 2), 2)
                        .Append(" ")
                    Catch ex As Exception
                    End Try
                End If
                If Not String.IsNullOrEmpty(Trim(VendorZIP)) Then
                    .Append(VendorZIP.Trim)
                End If
            End With
            Return sbr.ToString
        End Function

        Public ReadOnly Property AuditDate As Date
            Get
                Return _auditDate
            End Get
        End Property

        Public ReadOnly Property AuditID As String
            Get
                Return _auditID
            End Get
        End Property

        Public ReadOnly Property AuditTime As String
            Get
                Return _auditTime
            End Get
        End Property

        Public ReadOnly Property Comment As String
            Get
                Return _comment
            End Get
        End Property

        Public ReadOnly Property DiNo As String
            Get
                Return _diNo
            End Get
        End Property

        Public ReadOnly Property ParmData As String
            Get
                Return _parmData
            End Get
        End Property

        Public ReadOnly Property [Type] As String
            Get
                Return _type
            End Get
        End Property

        Public ReadOnly Property VendorAddress1 As String
            Get
                Return _vendorAddress1
            End Get
        End Property

        Public ReadOnly Property VendorAddress2 As String
            Get
                Return _vendorAddress2
            End Get
        End Property

        Public ReadOnly Property VendorAddress3 As String
            Get
                Return _vendorAddress3
            End Get
        End Property

        Public ReadOnly Property VendorAddressNumber As String
            Get
                Return _vendorAddressNumber
            End Get
        End Property

        Public ReadOnly Property VendorCity As String
            Get
                Return _vendorCity
            End Get
        End Property

        Public ReadOnly Property VendorName As String
            Get
                Return _vendorName
            End Get
        End Property

        Public ReadOnly Property VendorNumber As String
            Get
                Return _vendorNumber
            End Get
        End Property

        Public ReadOnly Property VendorState As String
            Get
                Return _vendorState
            End Get
        End Property

        Public ReadOnly Property VendorZIP As String
            Get
                Return _vendorZIP
            End Get
        End Property

        Private _auditDate As Date
        Private _auditID As String
        Private _auditTime As String
        Private _comment As String
        Private _diNo As String
        Private _parmData As String
        Private _type As String
        Private _vendorAddress1 As String
        Private _vendorAddress2 As String
        Private _vendorAddress3 As String
        Private _vendorAddressNumber As String
        Private _vendorCity As String
        Private _vendorName As String
        Private _vendorNumber As String
        Private _vendorState As String
        Private _vendorZIP As String
    End Class

    ''' <summary>
    ''' Request for additional addresses. District is fitted to 2 characters and VendorNumber to 6,
    ''' both '0'-padded, then VendorAddressNumber to 2 with '0' padding, or two spaces when it is
    ''' blank. The string is 10 characters long; SIZE only sets the StringBuilder's starting
    ''' capacity.
    ''' </summary>
    Public Class GetVendorAddtlAddressRecordParms

        Public Shared ReadOnly SIZE As Integer = 8

        Private _district As String
        Private _vendorAddressNumber As String
        Private _vendorNumber As String

        Public Sub New(ipDist As String, ipVendorNumber As String, ipVendorAddressNumber As String)
            _district = ipDist
            _vendorNumber = ipVendorNumber
            _vendorAddressNumber = ipVendorAddressNumber
        End Sub

        Public Overrides Function ToString() As String
            Dim sbr As New Text.StringBuilder(SIZE)
            With sbr
                .Append(CoreRoutines.GetFixedLengthString(District, 2, "0"c, False))
                .Append(CoreRoutines.GetFixedLengthString(VendorNumber, 6, "0"c, False))
                ' A blank address number is sent as two spaces, not as "00".
                If Not String.IsNullOrEmpty(Trim(VendorAddressNumber)) Then
                    .Append(CoreRoutines.GetFixedLengthString(VendorAddressNumber, 2, "0"c, False))
                Else
                    .Append(Space(2))
                End If
            End With
            Return sbr.ToString
        End Function

        Public ReadOnly Property District As String
            Get
                Return _district
            End Get
        End Property

        Public ReadOnly Property VendorAddressNumber As String
            Get
                Return _vendorAddressNumber
            End Get
        End Property

        Public ReadOnly Property VendorNumber As String
            Get
                Return _vendorNumber
            End Get
        End Property

    End Class
    ''' <summary>
    ''' One Dictionary instance, cleared at the start of each call and returned by reference. A
    ''' caller still holding an earlier result sees it emptied and refilled by the next call.
    ''' </summary>
    Private Shared _GetVendorAddtlAddressRecordsResult As New Dictionary(Of String, VendorAddtlAddressRecord)

    ''' <summary>
    ''' Fetches the additional address records for a vendor with command 50 option 04 and keys them
    ''' in the returned dictionary by VendorAddressNumber.
    ''' </summary>
    Friend Shared Function GetVendorAddtlAddressRecords(ByRef SearchSocket As TELTANORSocketProxy, Spec As GetVendorAddtlAddressRecordParms) As Dictionary(Of String, VendorAddtlAddressRecord)

        Dim sParms As String = Spec.ToString()

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetVendorAddtlAddressRecords
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsSearching = True
        _GetVendorAddtlAddressRecordsResult.Clear()

        Dim ssi As New ServerTaskInfo("GLD", "GLD", "GENERAL")
        SearchSocket.SendCommand(ssi, New ServerCommandInfo(ssi, "50", "04", "00", "N", sParms))
        Do While _IsSearching
            Application.DoEvents()
        Loop

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetVendorAddtlAddressRecordsResult

    End Function

    ''' <summary>
    ''' Takes the first NotifyReceiveComplete after registration as the reply, without testing the
    ''' command, option or status.
    ''' </summary>
    Private Shared Sub ProcessGetVendorAddtlAddressRecords(ByVal sender As Object, ByRef MH As MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetVendorAddtlAddressRecords

        _IsProcessing = True
        _IsSearching = False

        Dim vTempRecords() As String = EntryPoint._SCB.Records

        If vTempRecords(LBound(vTempRecords)) Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If

        ' Records are split at VendorAddtlAddressRecord.SIZE, which is 282 characters.
        Dim searchRecsTemp() As String = modGlobal.SplitRecords(vTempRecords, VendorAddtlAddressRecord.SIZE)

        Dim record As VendorAddtlAddressRecord = Nothing
        For RecIndex As Integer = 0 To searchRecsTemp.Length - 1
            Try
                ' FromString returns Nothing for a piece shorter than 282 characters. Reading
                ' VendorAddressNumber on that Nothing throws in the next Try, where it is caught,
                ' so such pieces are skipped.
                record = VendorAddtlAddressRecord.FromString(searchRecsTemp(RecIndex))
            Catch ex As Exception
            End Try
            Try
                ' Add throws on a repeated address number; the Catch keeps the first record with
                ' that number and drops the later ones.
                _GetVendorAddtlAddressRecordsResult.Add(record.VendorAddressNumber, record)
            Catch ex As Exception
            End Try
        Next

        _IsProcessing = False

    End Sub

#End Region

#Region "   GetDefaultDiscountPercentage"
    ''' <summary>
    ''' Cached percentage. It stays 0.0 when the reply cannot be parsed.
    ''' </summary>
    Private Shared _getDefaultDiscountPercentageResult As Double = 0.0#

    ''' <summary>
    ''' Returns the default discount percentage. The static sCalled flag means only the first call
    ''' sends a request; later calls return the cached value whatever dist they pass, including 0.0
    ''' if that first request failed or timed out. The request is command 09 option 04, sending dist
    ''' followed by a fixed six-character literal.
    ''' </summary>
    Public Shared Function GetDefaultDiscountPercentage(ByRef SearchSocket As TELTANORSocketProxy, dist As String) As Double
        Static sCalled As Boolean = False

        'get default discount percent
        If sCalled Then Return _getDefaultDiscountPercentageResult
        sCalled = True

        Dim sParam As String = dist & "PXENCM"

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetDefaultDiscountPercentage
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True
        Dim sti As New ServerTaskInfo("GLD", "GLD", "GENERAL")
        SearchSocket.SendCommand(sti, New ServerCommandInfo(sti, "09", "04", "00", "N", sParam))
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _getDefaultDiscountPercentageResult

    End Function


    ''' <summary>
    ''' The number is read from PROGRAM_OPTION.Data: two digits at offsets 20-21 and four at 22-25,
    ''' joined with a decimal point. If Data holds "025000" there, the text becomes "02.5000", which
    ''' Double.TryParse reads as 2.5.
    ''' </summary>
    Private Shared Sub ProcessGetDefaultDiscountPercentage(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        'Command 09 retrieves GLD option records
        If MH.strCmd = "09" And MH.strOption = "04" Then
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetDefaultDiscountPercentage

            _IsProcessing = True

            Dim tempRecords() As String = EntryPoint._SCB.Records

            ' No cached records, or a Nothing first record, leaves the cached value as it was.
            If tempRecords Is Nothing OrElse tempRecords(0) Is Nothing Then
                _IsProcessing = False
                Exit Sub
            End If

            Dim val As String = tempRecords(0)
            Try
                Dim op As New TELTANORSystem.Databases.GLDSYS.PROGRAM_OPTION()
                op = op.FromString(val, EntryPoint._MySocketProxy.ServerDataType)

                Dim dt As String = op.Data

                Dim v As String = Nothing
                ' A Data string shorter than 26 characters makes Substring throw. v then stays
                ' Nothing, TryParse fails, and the result becomes 0.
                Try
                    v = String.Concat(dt.Substring(20, 2), ".", dt.Substring(22, 4))
                Catch ex As Exception
                End Try

                Dim d As Double
                Double.TryParse(v, d)
                _getDefaultDiscountPercentageResult = d

            Catch ex As Exception
            End Try

            _IsProcessing = False
        End If
    End Sub

#End Region

#Region "   GetCSSFOptionRecord"
    ''' <summary>
    ''' Wraps one GLDSYS.CSSF_OPTION record. SIZE is a property, read from the current
    ''' ServerDataType each time, and the string constructor parses at once.
    ''' </summary>
    Public Class CSSFOptionRecord

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(theString As String)
            Me.New()
            FromString(theString)
        End Sub

        Public Shared ReadOnly Property SIZE As Integer
            Get
                Return GLDSYS.CSSF_OPTION.GetSize(EntryPoint._MySocketProxy.ServerDataType)
            End Get
        End Property

        Public Sub FromString(theString As String)
            _value = _value.FromString(theString, EntryPoint._MySocketProxy.ServerDataType)
        End Sub

        Public ReadOnly Property Value As GLDSYS.CSSF_OPTION
            Get
                Return _value
            End Get
        End Property
        Private _value As New GLDSYS.CSSF_OPTION(Nothing)
    End Class

    Private Shared _getCSSFOptionRecordResult As CSSFOptionRecord

    ''' <summary>
    ''' Fetches the CSSF option record with command 10 option 03 and an empty parameter, but only on
    ''' the first call. Later calls return the cached result, which is Nothing if the first reply
    ''' held no record or the wait timed out.
    ''' </summary>
    Public Shared Function GetCSSFOptionRecord(ByRef SearchSocket As TELTANORSocketProxy) As CSSFOptionRecord
        Static sCalled As Boolean = False

        If sCalled Then Return _getCSSFOptionRecordResult
        sCalled = True

        Dim sParam As String = ""

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetCSSFOptionRecord
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        _getCSSFOptionRecordResult = Nothing

        Dim sti As New ServerTaskInfo("GLD", "AP", "GENERAL")
        SearchSocket.SendCommand(sti, New ServerCommandInfo(sti, "10", "03", "00", "N", sParam))
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _getCSSFOptionRecordResult

    End Function

    ''' <summary>
    ''' Status "03" with a non-empty first slot parses the first SIZE-character piece; "04" or an
    ''' empty slot leaves the result Nothing. The Finally clears the wait flag for every matching
    ''' reply, including after Exit Sub.
    ''' </summary>
    Private Shared Sub ProcessGetCSSFOptionRecord(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd = "10" And MH.strOption = "03" Then
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetCSSFOptionRecord
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

            Try
                Select Case MH.strStatus
                    Case "03"
                        Dim sinLastRecs() As String = EntryPoint._SCB.Records

                        ' Check for last record status.
                        If sinLastRecs(LBound(sinLastRecs)) Is Nothing Then
                            _IsProcessing = False
                            Exit Sub
                        End If

                        ' Retrieve lastrec string array into resultant searchrec string array
                        Dim searchRecsTemp() As String = modGlobal.SplitRecords(sinLastRecs, CSSFOptionRecord.SIZE)

                        _getCSSFOptionRecordResult = New CSSFOptionRecord(searchRecsTemp(0))

                        _IsProcessing = False

                    Case "04"
                        'No record status

                        _IsProcessing = False

                End Select

            Catch ex As Exception
            Finally
                _IsProcessing = False
            End Try
        End If

    End Sub

#End Region

#Region "   SetupHRServer"
    ''' <summary>
    ''' Sends two setup commands to the HR server, 02 and then 03, each with option 01 and no
    ''' parameter, and waits for each reply before sending the next. It runs only while
    ''' _HRMFMN_Setup is False, and sets the flag once both waits end, whether by reply or by
    ''' timeout.
    ''' </summary>
    Private Shared Sub SetupHRServer()
        If Not _HRMFMN_Setup Then
            EntryPoint._HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
            EntryPoint._HRSCB.ResetRecords()
            EntryPoint._HRSCB.SuppressStatus = True

            ' Remove-then-add keeps one subscription. ProcessSetupHRServer stays attached across
            ' both commands and is removed after the second wait.
            RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessSetupHRServer
            AddHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessSetupHRServer

            RemoveHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
            AddHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

            Dim sti As New ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")
            With EntryPoint._HRSocketProxy
                _IsProcessing = True
                .SendCommand(sti, New ServerCommandInfo(sti, STR_02, STR_01, "00", "N", ""))
                Do While _IsProcessing
                    Application.DoEvents()
                Loop

                ' Raised again before the second command because ProcessSetupHRServer cleared it
                ' for the first reply.
                _IsProcessing = True
                .SendCommand(sti, New ServerCommandInfo(sti, STR_03, STR_01, "00", "N", ""))
                Do While _IsProcessing
                    Application.DoEvents()
                Loop
            End With

            RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessSetupHRServer
            RemoveHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

            _HRMFMN_Setup = True
        End If
    End Sub

    ''' <summary>
    ''' While attached, any reply on EntryPoint._HRSCB ends the current wait. The Select branches
    ''' are empty, so the status is not acted on.
    ''' </summary>
    Private Shared Sub ProcessSetupHRServer(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Select Case MH.strStatus
            Case STR_01
            Case STR_02
            Case STR_03
            Case STR_04
            Case STR_05
        End Select

        _IsProcessing = False
    End Sub
#End Region

#Region "   GetAdditionalAcctClassValidationInfo"

    ''' <summary>
    ''' GetPERPAY and ProcessGetPERPAY are instance members, so callers need an instance of this
    ''' otherwise Shared class to use them.
    ''' </summary>
    Public Sub New()
    End Sub



    ''' <summary>
    ''' Wraps one GLDSYS.D_AP_DETAIL record. SIZE is a Shared ReadOnly field, fixed from
    ''' ServerDataType when the class is first used. Parse returns Nothing when FromString throws,
    ''' rather than a partly filled record.
    ''' </summary>
    Public NotInheritable Class APDetailRecord

        Public Shared ReadOnly SIZE As Integer = GLDSYS.D_AP_DETAIL.GetSize(EntryPoint._MySocketProxy.ServerDataType)

        Public Sub New()
            MyBase.New()
            Value = New GLDSYS.D_AP_DETAIL(Nothing)
        End Sub

        Public Shared Function Parse(theString As String) As APDetailRecord
            Dim result As New APDetailRecord()
            Try
                result.Value = result.Value.FromString(theString, EntryPoint._MySocketProxy.ServerDataType)
            Catch ex As Exception
                Return Nothing
            End Try
            Return result
        End Function

        Public Property Value As GLDSYS.D_AP_DETAIL

    End Class

    ''' <summary>
    ''' Outcome of an account class validation request: Success, plus the server's message when it
    ''' fails.
    ''' </summary>
    Public Class AdditionalAcctClassValidationInfo

        Private Sub New() 'general exception
        End Sub

        Public Sub New(errMsg As String, ok As Boolean)
            ErrorMessage = errMsg
            Success = ok
        End Sub

        Public Property ErrorMessage As String

        Public Property Success As Boolean


    End Class

    Public Class AdditionalAcctClassValidationRequestBuffer

        Private Sub New() 'general exception
        End Sub

        ''' <summary>
        ''' Stores the values as given; padding happens in ToString. The check enum maps to the
        ''' one-character flag: CheckAll to a space, CheckUsersec to "A" and CheckCoRecord to "B".
        ''' </summary>
        Public Sub New(dist As String, ipYear As String, _recordType As String, unformattedAcctNo As String, check As CheckFlagEnum)
            _district = dist
            _year = ipYear
            _APRecordType = _recordType
            _UnformattedAcctClassNumber = unformattedAcctNo
            Select Case check
                Case CheckFlagEnum.CheckAll
                    _CheckFlag = " "
                Case CheckFlagEnum.CheckUsersec
                    _CheckFlag = "A"
                Case CheckFlagEnum.CheckCoRecord
                    _CheckFlag = "B"
            End Select

        End Sub

        ''' <summary>
        ''' The buffer is 2 + 2 + 2 + 50 + 1 = 57 characters, matching SIZE. The last character is
        ''' the check flag.
        ''' </summary>
        Public Overrides Function ToString() As String
            ' Year is fitted with '0' padding like District. APRecordType and the account class
            ' are space-padded to 2 and 50 characters.
            Dim sbr As New Text.StringBuilder(SIZE)
            With sbr
                .Append(CoreRoutines.GetFixedLengthString(District, 2, "0"c, False))
                .Append(CoreRoutines.GetFixedLengthString(Year, 2, "0"c, False))
                .Append(CoreRoutines.GetFixedLengthString(APRecordType, 2, " "c, True))
                .Append(CoreRoutines.GetFixedLengthString(UnformattedAcctClassNumber, 50, " "c, True))
                .Append(CheckFlag)
            End With
            Return sbr.ToString
        End Function

        Public ReadOnly Property APRecordType As String
            Get
                Return _APRecordType
            End Get
        End Property

        Public ReadOnly Property District As String
            Get
                Return _district
            End Get
        End Property

        Public ReadOnly Property UnformattedAcctClassNumber As String
            Get
                Return _UnformattedAcctClassNumber
            End Get
        End Property

        Public ReadOnly Property Year As String
            Get
                Return _year
            End Get
        End Property

        Public ReadOnly Property CheckFlag As String
            Get
                Return _CheckFlag
            End Get
        End Property

        Public Shared ReadOnly SIZE As Integer = 57

        Private _district As String
        Private _year As String
        Private _APRecordType As String
        Private _UnformattedAcctClassNumber As String
        Private _CheckFlag As String

        Public Enum CheckFlagEnum
            CheckAll
            CheckUsersec
            CheckCoRecord
        End Enum

    End Class

    ''' <summary>
    ''' Stays Nothing unless a "03" or "04" reply arrives, so callers must test for Nothing as well
    ''' as for Success.
    ''' </summary>
    Private Shared _GetAdditionalAcctClassValidationInfoResult As AdditionalAcctClassValidationInfo

    ''' <summary>
    ''' Validates an account class with command 10 option 06 on task module AP. The function waits
    ''' only on _IsProcessing, and a timeout returns Nothing.
    ''' </summary>
    Friend Shared Function GetAdditionalAcctClassValidationInfo(ByRef SearchSocket As TELTANORSocketProxy, Spec As AdditionalAcctClassValidationRequestBuffer) As AdditionalAcctClassValidationInfo
        Dim sParams As String = Spec.ToString()

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetAdditionalAcctClassValidationInfo
        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        _GetAdditionalAcctClassValidationInfoResult = Nothing

        Dim sti As New ServerTaskInfo("GLD", "AP", "GENERAL")
        SearchSocket.SendCommand(sti, New ServerCommandInfo(sti, "10", "06", "00", "N", sParams))
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetAdditionalAcctClassValidationInfoResult

    End Function


    Private Shared Sub ProcessGetAdditionalAcctClassValidationInfo(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        If (MH.strCmd = "10") And (MH.strOption = "06") Then
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetAdditionalAcctClassValidationInfo
            Try

                Select Case MH.strStatus
                    Case "03"
                        ' Status "03" counts as valid, with no message.
                        _GetAdditionalAcctClassValidationInfoResult = New AdditionalAcctClassValidationInfo(Nothing, True)
                        _GetAdditionalAcctClassValidationInfoResult.Success = True

                        _IsProcessing = False

                    Case "04"
                        ' NUL characters in the server text are replaced by spaces before the text
                        ' is used.
                        If InStr(strInfo, Chr(0)) > 0 Then
                            strInfo = Replace(strInfo, Chr(0), " ")
                        End If

                        _GetAdditionalAcctClassValidationInfoResult = New AdditionalAcctClassValidationInfo(Trim(strInfo), False)
                        _GetAdditionalAcctClassValidationInfoResult.Success = False
                        ' This assignment replaces the trimmed message given to the constructor,
                        ' so ErrorMessage ends up as the server text without NULs but untrimmed.
                        _GetAdditionalAcctClassValidationInfoResult.ErrorMessage = strInfo

                        _IsProcessing = False

                End Select

            Catch ex As Exception
            Finally
                _IsProcessing = False
            End Try
        End If

    End Sub


#End Region


#Region "   ValidatePayAcct"

    ''' <summary>
    ''' Request buffer for pay account validation, 117 characters: AcctClass 50, Rate 11, RateType
    ''' 1, Units 6, PayType 4, StaDed 6, PaySched 6, RetBase 13, AC 2, PC 2, CC 2, RptYr 2, RptMo 2,
    ''' SSN 9 and CreateRetFlag 1. Rate, Units and RetBase are space-padded with the flag False, the
    ''' same flag the '0'-padded fields elsewhere use, while the other text fields use True.
    ''' </summary>
    Public Class ValidatePayAccountParms
        Private Const _C_ACCTCLASS_LEN As Integer = 50
        Private Const _C_RATE_LEN As Integer = 11
        Private Const _C_RATETYPE_LEN As Integer = 1
        Private Const _C_UNITS_LEN As Integer = 6
        Private Const _C_PAYTYPE_LEN As Integer = 4
        Private Const _C_STADED_LEN As Integer = 6
        Private Const _C_PAYSCHED_LEN As Integer = 6
        Private Const _C_RETBASE_LEN As Integer = 13
        Private Const _C_AC_LEN As Integer = 2
        Private Const _C_PC_LEN As Integer = 2
        Private Const _C_CC_LEN As Integer = 2
        Private Const _C_RPTMO_LEN As Integer = 2
        Private Const _C_RPTYR_LEN As Integer = 2
        Private Const _C_SSN_LEN As Integer = 9
        Private Const _C_CREATERETFLAG_LEN As Integer = 1

        Public Property Length As Integer
            Get
                Return _Length
            End Get
            Set(value As Integer)
                _Length = value
            End Set
        End Property
        ''' <summary>
        ''' Only the StringBuilder's starting capacity in AsString; changing it does not change the
        ''' buffer.
        ''' </summary>
        Private _Length As Integer = 117

        Public Property AcctClass As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_AcctClass), _C_ACCTCLASS_LEN, " "c, True)
            End Get
            Set(value As String)
                _AcctClass = value
            End Set
        End Property
        Private _AcctClass As String = ""

        Public Property Rate As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_Rate), _C_RATE_LEN, " "c, False)
            End Get
            Set(value As String)
                _Rate = value
            End Set
        End Property
        Private _Rate As String = ""

        Public Property RateType As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_RateType), _C_RATETYPE_LEN, " "c, True)
            End Get
            Set(value As String)
                _RateType = value
            End Set
        End Property
        Private _RateType As String = ""

        Public Property Units As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_Units), _C_UNITS_LEN, " "c, False)
            End Get
            Set(value As String)
                _Units = value
            End Set
        End Property
        Private _Units As String = ""

        Public Property PayType As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_PayType), _C_PAYTYPE_LEN, " "c, True)
            End Get
            Set(value As String)
                _PayType = value
            End Set
        End Property
        Private _PayType As String = ""

        Public Property StaDed As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_StaDed), _C_STADED_LEN, " "c, True)
            End Get
            Set(value As String)
                _StaDed = value
            End Set
        End Property
        Private _StaDed As String = ""

        Public Property PaySched As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_PaySched), _C_PAYSCHED_LEN, " "c, True)
            End Get
            Set(value As String)
                _PaySched = value
            End Set
        End Property
        Private _PaySched As String = ""

        Public Property RetBase As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_RetBase), _C_RETBASE_LEN, " "c, False)
            End Get
            Set(value As String)
                _RetBase = value
            End Set
        End Property
        Private _RetBase As String = ""

        Public Property AC As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_AC), _C_AC_LEN, " "c, True)
            End Get
            Set(value As String)
                _AC = value
            End Set
        End Property
        Private _AC As String = ""

        Public Property PC As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_PC), _C_PC_LEN, " "c, True)
            End Get
            Set(value As String)
                _PC = value
            End Set
        End Property
        Private _PC As String = ""

        Public Property CC As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_CC), _C_CC_LEN, " "c, True)
            End Get
            Set(value As String)
                _CC = value
            End Set
        End Property
        Private _CC As String = ""

        Public Property RptMo As String
            Get
                ' An empty or non-numeric month is sent as two spaces; a numeric one is trimmed
                ' and '0'-padded to two characters. RptYr below follows the same rule.
                If IsNumeric(_RptMo) Then
                    Return CoreRoutines.GetFixedLengthString(Trim(_RptMo), _C_RPTMO_LEN, "0"c, False)
                Else
                    Return Space(_C_RPTMO_LEN)
                End If
            End Get

            Set(value As String)
                _RptMo = value
            End Set
        End Property
        Private _RptMo As String = ""

        Public Property RptYr As String
            Get
                If IsNumeric(_RptYr) Then
                    Return CoreRoutines.GetFixedLengthString(Trim(_RptYr), _C_RPTYR_LEN, "0"c, False)
                Else
                    Return Space(_C_RPTYR_LEN)
                End If
            End Get
            Set(value As String)
                _RptYr = value
            End Set
        End Property
        Private _RptYr As String = ""

        Public Property SSN As String
            Get
                ' A numeric SSN is trimmed and space-padded to nine characters. Anything else,
                ' including a value with dashes that IsNumeric rejects, is sent as nine spaces.
                If IsNumeric(_SSN) Then
                    Return CoreRoutines.GetFixedLengthString(Trim(_SSN), _C_SSN_LEN, " "c, True)
                Else
                    Return Space(_C_SSN_LEN)
                End If

            End Get
            Set(value As String)
                _SSN = value
            End Set
        End Property
        Private _SSN As String = ""

        Public Property CreateRetFlag As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_CreateRetFlag), _C_CREATERETFLAG_LEN, " "c, True)
            End Get
            Set(value As String)
                _CreateRetFlag = value
            End Set
        End Property
        Private _CreateRetFlag As String = ""

        Public Function AsString() As String
            Dim sb As New Text.StringBuilder(Me.Length)
            sb.Append(AcctClass)
            sb.Append(Rate)
            sb.Append(RateType)
            sb.Append(Units)
            sb.Append(PayType)
            sb.Append(StaDed)
            sb.Append(PaySched)
            sb.Append(RetBase)
            sb.Append(AC)
            sb.Append(PC)
            sb.Append(CC)
            ' RptYr goes before RptMo here although the properties are declared month first; this
            ' order, not the declaration order, fixes the buffer layout.
            sb.Append(RptYr)
            sb.Append(RptMo)
            sb.Append(SSN)
            sb.Append(CreateRetFlag)
            Return sb.ToString
        End Function

    End Class
    ''' <summary>
    ''' Result of a pay account validation. IsValid False with an empty message is also what a
    ''' timeout or an unexpected status returns.
    ''' </summary>
    Public Class ValidatePayAccount
        Public Property IsValid As Boolean
        Public Property ErrorMessage As String = ""

        Public Sub New(valid As Boolean, Optional msg As String = "")
            IsValid = valid
            ErrorMessage = msg
        End Sub

    End Class

    Private Shared _ValidatePayAccountResult As ValidatePayAccount


    ''' <summary>
    ''' Validates a pay account with command 10 option 08 on task module WARR. It returns Nothing at
    ''' once when another request is still waiting on either shared flag, since the DoEvents in that
    ''' wait can run this call. Otherwise the result starts as invalid and is replaced only by a
    ''' "03" or "04" reply.
    ''' </summary>
    Public Shared Function ValidatePayAcct(ByRef SearchSocket As TELTANORSocketProxy, parms As ValidatePayAccountParms) As ValidatePayAccount

        If (_IsProcessing Or _IsSearching) Then Return Nothing

        Dim sQuery As String = parms.AsString()

        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        EntryPoint._SCB.SuppressStatus = True

        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessValidatePayAccount
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessValidatePayAccount

        RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = False
        ' _IsSearching makes the first loop wait for the reply to arrive; the handler then raises
        ' and clears _IsProcessing around its work.
        _IsSearching = True

        _ValidatePayAccountResult = New ValidatePayAccount(False)

        Dim sti As New ServerTaskInfo("GLD", "WARR", "GENERAL")
        Dim sci As New ServerCommandInfo(sti, "10", "08", "00", "N", sQuery)

        SearchSocket.SendCommand(sti, sci)
        Do While _IsSearching
            Application.DoEvents()
        Loop
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _ValidatePayAccountResult

    End Function

    ''' <summary>
    ''' Only the status decides the result; the cached records are read but not parsed.
    ''' </summary>
    Private Shared Sub ProcessValidatePayAccount(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        'warr 10 08 validates pay account
        If (MH.strCmd = "10") And (MH.strOption = "08") Then
            Try
                _IsProcessing = True
                _IsSearching = False

                RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessValidatePayAccount
                RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

                Dim vTempRecords() As String = EntryPoint._SCB.Records

                Select Case MH.strStatus
                    Case "03"
                        _ValidatePayAccountResult = New ValidatePayAccount(True)
                    Case "04"
                        _ValidatePayAccountResult = New ValidatePayAccount(False, strInfo)
                End Select

            Catch ex As Exception
            Finally
                _IsProcessing = False
            End Try

        End If

    End Sub

#End Region

#Region "   GetPayrollMaster"
    ''' <summary>
    ''' Parsed payroll master for GetPayrollMaster. A new empty record is made before each request
    ''' and is what gets returned when the server reports none.
    ''' </summary>
    Private Shared _GetPayrollMasterResult As PERPAY.M_PAYROLL_MASTER

    Public Shared _GetPayrollMasterResultErrorMsg As String
    ''' <summary>
    ''' Fetches a payroll master record from the HR server with command 04 option 30 on task module
    ''' HRPPMN. The 12-character query is the district fitted to 2 characters with '0' padding, a
    ''' literal "0", and the last nine characters of ssn fitted to nine with space padding.
    ''' </summary>
    Public Shared Function GetPayrollMaster(ByRef HRSearchSocket As TELTANORSocketProxy, ByVal DiNo As String, ByVal ssn As String) As PERPAY.M_PAYROLL_MASTER

        ' Same guard as ValidatePayAcct: Nothing is returned at once if any request is still
        ' waiting.
        If (_IsProcessing Or _IsSearching) Then Return Nothing

        Dim sQuery As String = CoreRoutines.GetFixedLengthString(DiNo, 2, "0"c, False) & "0" & CoreRoutines.GetFixedLengthString(Right(ssn, 9), 9, " "c, True)

        EntryPoint._HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._HRSCB.ResetRecords()
        EntryPoint._HRSCB.SuppressStatus = True

        RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessGetPayrollMaster
        AddHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessGetPayrollMaster

        RemoveHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = False
        _IsSearching = True

        _GetPayrollMasterResult = New PERPAY.M_PAYROLL_MASTER
        _GetPayrollMasterResultErrorMsg = ""

        Dim sti As New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        Dim sci As New ServerCommandInfo(sti, "04", "30", "00", "N", sQuery)

        HRSearchSocket.SendCommand(sti, sci)
        Do While _IsSearching
            Application.DoEvents()
        Loop
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetPayrollMasterResult

    End Function

    ''' <summary>
    ''' Status "03" parses the first cached record with the HR proxy's ServerDataType. "04" stores
    ''' the server text in _GetPayrollMasterResultErrorMsg and leaves the empty record in place.
    ''' </summary>
    Private Shared Sub ProcessGetPayrollMaster(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        'hrpa command 04 option 30 retrieves disbursement master
        If (MH.strCmd = "04") And (MH.strOption = "30") Then
            Try
                _IsProcessing = True
                _IsSearching = False

                RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessGetPayrollMaster
                RemoveHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

                Dim vTempRecords() As String = EntryPoint._HRSCB.Records

                Select Case MH.strStatus
                    Case "03"

                        ' Retrieve lastrec string array into resultant searchrec string array.

                        _GetPayrollMasterResult = New PERPAY.M_PAYROLL_MASTER
                        _GetPayrollMasterResult = _GetPayrollMasterResult.FromString(vTempRecords(0), EntryPoint._HRSocketProxy.ServerDataType)
                    Case "04"
                        _GetPayrollMasterResultErrorMsg = strInfo
                End Select

            Catch ex As Exception
            Finally
                _IsProcessing = False
            End Try

        End If

    End Sub

#End Region

#Region "   GetPERPAY"
    Private Shared _GetPERPAYResult As PERPAY.PER_PAY

    Public Shared _GetPERPAYResultErrorMsg As String
    ''' <summary>
    ''' Fetches a PER_PAY record with command 10 option 02 on task module HRSTT. DiNo is '0'-padded
    ''' to three characters, and SsnOrEmpID space-padded to nine, only when they are shorter after
    ''' trimming; longer values are sent as given. With short inputs the query is 3 + 9 = 12
    ''' characters.
    ''' </summary>
    Public Function GetPERPAY(ByRef HRSearchSocket As TELTANORSocketProxy, ByVal DiNo As String, ByVal SsnOrEmpID As String) As PERPAY.PER_PAY

        ' Returns Nothing at once while any other request is still waiting on the shared flags.
        If (_IsProcessing Or _IsSearching) Then Return Nothing

        If Trim(DiNo).Length < 3 Then DiNo = CoreRoutines.GetFixedLengthString(Trim(DiNo), 3, "0"c, False)
        If Trim(SsnOrEmpID).Length < 9 Then SsnOrEmpID = CoreRoutines.GetFixedLengthString(Trim(SsnOrEmpID), 9, " "c, True)

        Dim sQuery As String = DiNo & SsnOrEmpID

        EntryPoint._HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._HRSCB.ResetRecords()
        EntryPoint._HRSCB.SuppressStatus = True

        RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessGetPERPAY
        AddHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessGetPERPAY

        RemoveHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = False
        _IsSearching = True

        _GetPERPAYResult = New PERPAY.PER_PAY
        _GetPERPAYResultErrorMsg = ""

        Dim sti As New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        Dim sci As New ServerCommandInfo(sti, "10", "02", "00", "N", sQuery)

        HRSearchSocket.SendCommand(sti, sci)
        Do While _IsSearching
            Application.DoEvents()
        Loop
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetPERPAYResult

    End Function

    ''' <summary>
    ''' Handler bound to the instance that registered it, so its own RemoveHandler detaches the same
    ''' delegate. It parses the first cached record on "03" and stores the server text on "04".
    ''' </summary>
    Private Sub ProcessGetPERPAY(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        'hrpa command 10 option 02 retrieves the PER_PAY record
        If (MH.strCmd = "10") And (MH.strOption = "02") Then
            Try
                _IsProcessing = True
                _IsSearching = False

                RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessGetPERPAY
                RemoveHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

                Dim vTempRecords() As String = EntryPoint._HRSCB.Records

                Select Case MH.strStatus
                    Case "03"

                        ' Retrieve lastrec string array into resultant searchrec string array.

                        _GetPERPAYResult = New PERPAY.PER_PAY
                        _GetPERPAYResult = _GetPERPAYResult.FromString(vTempRecords(0), EntryPoint._HRSocketProxy.ServerDataType)
                    Case "04"
                        _GetPERPAYResultErrorMsg = strInfo
                End Select

            Catch ex As Exception
            Finally
                _IsProcessing = False
            End Try

        End If

    End Sub


#End Region

#Region "   CallForPayCodes, CallForPaySchedules, CallForVolDeds, CallForPayTypes; HandleTimeout"
#Region "Pay Schedules"
    ''' <summary>
    ''' Holds the pay schedule list. ReDim _PaySchedules(0) makes a one-element array whose only
    ''' entry is Nothing, which is what callers get when nothing was parsed.
    ''' </summary>
    Private Shared _PaySchedules() As PERPAY.M_PAY_SCHEDULE

    ''' <summary>
    ''' Fetches pay schedules for a year, optionally for one code, after making sure the HR setup
    ''' commands have run. The parameter is GetFullYear(FY) followed by the trimmed code fitted to
    ''' six characters with space padding; an empty code gives six spaces.
    ''' </summary>
    Public Shared Function CallForPaySchedules(ByRef HRSearchSocket As TELTANORSocketProxy, FY As String, Optional PaySchedCode As String = "") As PERPAY.M_PAY_SCHEDULE()

        SetupHRServer()

        EntryPoint._HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS

        EntryPoint._HRSCB.ResetRecords()

        RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForPaySchedules
        AddHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForPaySchedules


        AddHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

        FY = GetFullYear(FY)
        PaySchedCode = CoreRoutines.GetFixedLengthString(PaySchedCode.Trim, 6, " "c, True)

        Dim sParam As String = FY & PaySchedCode

        ReDim _PaySchedules(0)

        With HRSearchSocket
            Dim sti As New ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")

            Dim sci As New ServerCommandInfo(sti, "12", "21", "00", "N", sParam)
            _IsProcessing = True
            .SendCommand(sti, sci)
            Do While _IsProcessing
                Application.DoEvents()
            Loop
        End With

        Return _PaySchedules

    End Function

    Private Shared Sub ProcessCallForPaySchedules(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        ' The task module test lets this handler ignore replies with the same command and option
        ' from other HR task modules.
        If (MH.strCmd = "12") And (MH.strOption = "21") And (MH.strTask_Module.Trim = "HRMFMN2") Then
            RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForPaySchedules
            RemoveHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

            Dim tempRecords() As String = EntryPoint._HRSCB.Records

            ' An empty first record slot keeps the one-element Nothing array set before sending.
            If tempRecords(LBound(tempRecords)) Is Nothing Then
                _IsProcessing = False
                Exit Sub
            End If

            Dim searchRecsTemp() As String = EntryPoint.SplitRecords(tempRecords, MH.strRec_Size)

            Try
                Select Case MH.strStatus
                    Case "03"
                        ' ReDim to the UBound of the split records gives one slot per record.
                        ReDim _PaySchedules(UBound(searchRecsTemp))

                        For RecIndex As Integer = 0 To UBound(searchRecsTemp)
                            Dim tempPaySchedule As New PERPAY.M_PAY_SCHEDULE()
                            tempPaySchedule = tempPaySchedule.FromString(searchRecsTemp(RecIndex), EntryPoint._MySocketProxy.ServerDataType)
                            _PaySchedules(RecIndex) = tempPaySchedule
                        Next

                    Case "04"
                        ReDim _PaySchedules(0)
                    Case "05"

                End Select

            Catch ex As Exception
                ' A parse failure discards any records already parsed and leaves the one-element
                ' Nothing array.
                ReDim _PaySchedules(0)

            End Try

            _IsProcessing = False
        End If
    End Sub
#End Region


#Region "Pay Schedule Codes"

    ''' <summary>
    ''' One pay schedule code row, 48 characters: FY 2, Code 6, Name 30 and rfu 10, each
    ''' space-padded.
    ''' </summary>
    Public Class PayScheduleCode
        Private Const _C_FY_LEN As Integer = 2
        Private Const _C_CODE_LEN As Integer = 6
        Private Const _C_NAME_LEN As Integer = 30
        Private Const _C_RFU_LEN As Integer = 10

        Public Property Length As Integer
            Get
                Return _Length
            End Get
            Set(value As Integer)
                _Length = value
            End Set
        End Property
        Private _Length As Integer = 48

        Public Property FY As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_FY), _C_FY_LEN, " "c, True)
            End Get
            Set(value As String)
                _FY = value
            End Set
        End Property
        Private _FY As String = ""

        Public Property Code As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_Code), _C_CODE_LEN, " "c, True)
            End Get
            Set(value As String)
                _Code = value
            End Set
        End Property
        Private _Code As String = ""

        Public Property Name As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_Name), _C_NAME_LEN, " "c, True)
            End Get
            Set(value As String)
                _Name = value
            End Set
        End Property
        Private _Name As String = ""

        Public Property rfu As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_rfu), _C_RFU_LEN, " "c, True)
            End Get
            Set(value As String)
                _rfu = value
            End Set
        End Property
        Private _rfu As String = ""

        ''' <summary>
        ''' A Nothing input parses as 48 spaces; any length other than Length returns Nothing.
        ''' </summary>
        Public Function FromString(s As String) As PayScheduleCode

            If s Is Nothing Then
                s = Space(Me.Length)
            End If

            If s.Length <> Me.Length Then
                Return Nothing
            End If

            Dim idx As Integer = 1
            Me.FY = Mid(s, idx, _C_FY_LEN)
            idx = idx + _C_FY_LEN

            Me.Code = Mid(s, idx, _C_CODE_LEN)
            idx = idx + _C_CODE_LEN

            Me.Name = Mid(s, idx, _C_NAME_LEN)
            idx = idx + _C_NAME_LEN

            Me.rfu = Mid(s, idx, _C_RFU_LEN)
            idx = idx + _C_RFU_LEN

            Return Me
        End Function

    End Class

    Private Shared _GetPayScheduleCodeResult As PayScheduleCode
    Private Shared _GetPayScheduleCodeResults() As PayScheduleCode
    Public Shared _GetPayScheduleCodeResultErrorMsg As String

    ''' <summary>
    ''' Fetches pay schedule codes with command 12 option 05 on task module PCTSUB, sending only the
    ''' last two characters of FY. It returns Nothing at once when another request is waiting, and
    ''' an empty array when no "03" reply is parsed.
    ''' </summary>
    Public Shared Function GetPayScheduleCodes(ByRef HRSearchSocket As TELTANORSocketProxy, ByVal FY As String) As PayScheduleCode()

        If (_IsProcessing Or _IsSearching) Then Return Nothing

        Dim sQuery As String = Right(FY, 2)

        EntryPoint._HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._HRSCB.ResetRecords()
        EntryPoint._HRSCB.SuppressStatus = True

        RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessGetPayScheduleCode
        AddHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessGetPayScheduleCode

        RemoveHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = False
        _IsSearching = True

        _GetPayScheduleCodeResult = New PayScheduleCode()
        _GetPayScheduleCodeResults = New PayScheduleCode() {}
        _GetPayScheduleCodeResultErrorMsg = ""

        Dim sti As New ServerTaskInfo("HRE", "PCTSUB", "GENERAL")
        Dim sci As New ServerCommandInfo(sti, "12", "05", "00", "N", sQuery)

        HRSearchSocket.SendCommand(sti, sci)
        Do While _IsSearching
            Application.DoEvents()
        Loop
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _GetPayScheduleCodeResults

    End Function

    Private Shared Sub ProcessGetPayScheduleCode(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        'pctsub 12 05 retrieves pay schedule codes
        If (MH.strCmd = "12") And (MH.strOption = "05") Then
            Try
                _IsProcessing = True
                _IsSearching = False

                RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessGetPayScheduleCode
                RemoveHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

                Dim vTempRecords() As String = EntryPoint._HRSCB.Records

                Select Case MH.strStatus
                    Case "03"
                        ' Retrieve lastrec string array into resultant searchrec string array.
                        Dim searchRecsTemp() As String = modGlobal.SplitRecords(vTempRecords, CInt(MH.strRec_Size))

                        ' Rows whose width is not 48 come back from FromString as Nothing and are
                        ' stored as Nothing.
                        ReDim _GetPayScheduleCodeResults(searchRecsTemp.Length() - 1)
                        For RecIndex As Integer = 0 To (searchRecsTemp.Length() - 1)
                            _GetPayScheduleCodeResult = New PayScheduleCode()
                            _GetPayScheduleCodeResult = _GetPayScheduleCodeResult.FromString(searchRecsTemp(RecIndex))
                            _GetPayScheduleCodeResults(RecIndex) = _GetPayScheduleCodeResult
                        Next

                    Case "04"
                        _GetPayScheduleCodeResultErrorMsg = strInfo
                End Select

            Catch ex As Exception
            Finally
                _IsProcessing = False
            End Try

        End If

    End Sub

#End Region


#Region "PayCodes"
    '---------------------PayCodes-----------------------------
    'Button, _RadioButton08 - Code
    'Button, _RadioButton09 - Description 
    Private Shared _PayCodes() As PERPAY.M_PAY_CODE

    ''' <summary>
    ''' Fetches pay codes for a year with command 12 option 15 on task module HRPPMN, passing FY
    ''' exactly as given. Unlike CallForPaySchedules and CallForPayTypes, it does not call
    ''' SetupHRServer. The result is the one-element Nothing array unless a "03" reply is parsed.
    ''' </summary>
    Public Shared Function CallForPayCodes(ByRef HRSearchSocket As TELTANORSocketProxy, FY As String) As PERPAY.M_PAY_CODE()

        EntryPoint._HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS

        EntryPoint._HRSCB.ResetRecords()

        RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForPayCodes
        AddHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForPayCodes

        AddHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

        Dim parameters As String = FY

        ReDim _PayCodes(0)
        With HRSearchSocket
            Dim sti As New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")

            Dim sci As New ServerCommandInfo(sti, "12", "15", "00", "N", parameters)
            .SendCommand(sti, sci)
            _IsProcessing = True
            Do While _IsProcessing
                Application.DoEvents()
            Loop

        End With

        Return _PayCodes

    End Function


    Private Shared Sub ProcessCallForPayCodes(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        ' Filters on task module HRPPMN as well as on command and option, so other HR replies that
        ' use 12 and 15 are ignored.
        If (MH.strCmd = "12") And (MH.strOption = "15") And (MH.strTask_Module.Trim = "HRPPMN") Then

            RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForPayCodes
            RemoveHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

            Dim tempRecords() As String = EntryPoint._HRSCB.Records

            If tempRecords(LBound(tempRecords)) Is Nothing Then
                _IsProcessing = False
                Exit Sub
            End If

            Dim searchRecsTemp() As String = EntryPoint.SplitRecords(tempRecords, MH.strRec_Size)

            Try
                Select Case MH.strStatus
                    Case "03"
                        ReDim _PayCodes(UBound(searchRecsTemp))

                        For RecIndex As Integer = 0 To UBound(searchRecsTemp)
                            Dim tempPayCode As New PERPAY.M_PAY_CODE()
                            tempPayCode = tempPayCode.FromString(searchRecsTemp(RecIndex), EntryPoint._MySocketProxy.ServerDataType)
                            _PayCodes(RecIndex) = tempPayCode
                        Next

                    Case "04"
                        ReDim _PayCodes(0)
                    Case "05"

                End Select

            Catch ex As Exception
                ReDim _PayCodes(0)

            End Try

            _IsProcessing = False
        End If
    End Sub
#End Region


#Region "Vol Ded"

    ''' <summary>
    ''' One VolDed row, 42 characters: Code 4 ('0'-padded), then Name 30 and Abbr 8 (space-padded).
    ''' </summary>
    Public Class VolDed

        Private Const _C_CODE_LEN As Integer = 4
        Private Const _C_NAME_LEN As Integer = 30
        Private Const _C_ABBR_LEN As Integer = 8

        Public Property Code As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_Code), _C_CODE_LEN, "0"c, False)
            End Get
            Set(value As String)
                _Code = value
            End Set
        End Property
        Private _Code As String = ""

        Public Property Name As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_Name), _C_NAME_LEN, " "c, True)
            End Get
            Set(value As String)
                _Name = value
            End Set
        End Property
        Private _Name As String = ""

        Public Property Abbr As String
            Get
                Return CoreRoutines.GetFixedLengthString(Trim(_Abbr), _C_ABBR_LEN, " "c, True)
            End Get
            Set(value As String)
                _Abbr = value
            End Set
        End Property
        Private _Abbr As String = ""

        Public Property Length As Integer
            Get
                Return _Length
            End Get
            Set(value As Integer)
                _Length = value
            End Set
        End Property
        ''' <summary>
        ''' Derived from the field widths: 8 + 30 + 4 = 42.
        ''' </summary>
        Private _Length As Integer = _C_ABBR_LEN + _C_NAME_LEN + _C_CODE_LEN

        'Return data object of this class instance
        Public Function FromString(s As String) As VolDed

            If s Is Nothing Then
                s = Space(Me.Length)
            End If

            If s.Length <> Me.Length Then
                Return Nothing
            End If

            Dim idx As Integer = 1
            Me.Code = Mid(s, idx, _C_CODE_LEN)
            idx = idx + _C_CODE_LEN

            Me.Name = Mid(s, idx, _C_NAME_LEN)
            idx = idx + _C_NAME_LEN

            Me.Abbr = Mid(s, idx, _C_ABBR_LEN)
            idx = idx + _C_ABBR_LEN

            Return Me
        End Function

    End Class


    Private Shared _VolDeds() As VolDed

    ''' <summary>
    ''' Fetches VolDed rows for a district with command 12 option 10 on task module HRPPMN, passing
    ''' Di without padding. It returns the one-element Nothing array when nothing is parsed.
    ''' </summary>
    Public Shared Function CallForVolDeds(ByRef HRSearchSocket As TELTANORSocketProxy, Di As String) As VolDed()

        EntryPoint._HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS

        EntryPoint._HRSCB.ResetRecords()

        RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForVolDeds
        AddHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForVolDeds

        AddHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

        Dim parameters As String = Di

        ReDim _VolDeds(0)
        With HRSearchSocket
            Dim sti As New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")

            Dim sci As New ServerCommandInfo(sti, "12", "10", "00", "N", parameters)
            .SendCommand(sti, sci)
            _IsProcessing = True
            Do While _IsProcessing
                Application.DoEvents()
            Loop

        End With

        Return _VolDeds

    End Function


    ''' <summary>
    ''' Rows that are not exactly 42 characters become Nothing entries. An empty first slot or a
    ''' "04" status leaves the one-element Nothing array.
    ''' </summary>
    Private Shared Sub ProcessCallForVolDeds(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If (MH.strCmd = "12") And (MH.strOption = "10") And (MH.strTask_Module.Trim = "HRPPMN") Then

            RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForVolDeds
            RemoveHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

            Dim tempRecords() As String = EntryPoint._HRSCB.Records

            If tempRecords(LBound(tempRecords)) Is Nothing Then
                _IsProcessing = False
                Exit Sub
            End If

            Dim searchRecsTemp() As String = EntryPoint.SplitRecords(tempRecords, MH.strRec_Size)

            Try
                Select Case MH.strStatus
                    Case "03"
                        ReDim _VolDeds(UBound(searchRecsTemp))

                        For RecIndex As Integer = 0 To UBound(searchRecsTemp)
                            Dim tempVolDed As New VolDed()
                            tempVolDed = tempVolDed.FromString(searchRecsTemp(RecIndex))
                            _VolDeds(RecIndex) = tempVolDed
                        Next

                    Case "04"
                        ReDim _VolDeds(0)
                    Case "05"

                End Select

            Catch ex As Exception
                ReDim _VolDeds(0)

            End Try

            _IsProcessing = False
        End If
    End Sub


#End Region

#Region "Pay Types"
    Private Shared _PayTypes() As PERPAY.M_PAY_TYPE

    ''' <summary>
    ''' Fetches pay types with command 04 option 01 on task module HRMFMN2, after SetupHRServer. The
    ''' query is "PT" and two spaces, then Di, the last two characters of FY and 90 spaces; with a
    ''' two-character Di that is 4 + 2 + 2 + 90 = 98 characters.
    ''' </summary>
    Public Shared Function CallForPayTypes(ByRef HRSearchSocket As TELTANORSocketProxy, Di As String, FY As String) As PERPAY.M_PAY_TYPE()

        SetupHRServer()

        EntryPoint._HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._HRSCB.ResetRecords()
        RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForPayTypes
        AddHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForPayTypes
        AddHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True
        Dim searchQuery As String = "PT  " & Di & Right(FY, 2) & Space(90)

        ReDim _PayTypes(0)
        With HRSearchSocket
            Dim sti As New ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")
            Dim sci As New ServerCommandInfo(sti, "04", "01", "00", "N", searchQuery)
            .SendCommand(sti, sci)
        End With
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _PayTypes

    End Function


    ''' <summary>
    ''' The reply holds more than one kind of record. Every record from the first one that starts
    ''' with "D" to the end of the reply is parsed as a pay type.
    ''' </summary>
    Private Shared Sub ProcessCallForPayTypes(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        If (MH.strCmd = "04") And (MH.strOption = "01") And (MH.strTask_Module.Trim = "HRMFMN2") Then
            RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForPayTypes
            RemoveHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

            Dim tempRecords() As String = EntryPoint._HRSCB.Records

            If tempRecords(LBound(tempRecords)) Is Nothing Then
                _IsProcessing = False
                Exit Sub
            End If

            ' Retrieve lastrec string array into resultant searchrec string array.
            Dim searchRecsTemp() As String = EntryPoint.SplitRecords(tempRecords, MH.strRec_Size)
            Try
                Select Case MH.strStatus
                    Case "03"

                        ' Detect the start of D records and AccountCodes, which come after D records.
                        Dim I As Integer
                        For I = 0 To UBound(searchRecsTemp)
                            If Left(searchRecsTemp(I), 1) = "D" Then Exit For
                        Next

                        ' Build the dynamic array.
                        ReDim _PayTypes(UBound(searchRecsTemp) - I)
                        For index As Integer = 0 To UBound(_PayTypes)
                            Dim TempPayType As New PERPAY.M_PAY_TYPE()

                            ' Parse out Pay Type data. Pay Codes are assumed to have been parsed out.
                            Try
                                ' Fixed 1-based positions: character 1 is the record kind, 2-5
                                ' Code, 6-35 Name, 36-43 NameAbbr, 44-51 the CCYYMMDD audit date,
                                ' 52-55 AuditId.
                                TempPayType.Code = Mid(searchRecsTemp(index + I), 2, 4)
                                TempPayType.Name = Mid(searchRecsTemp(index + I), 6, 30)
                                TempPayType.NameAbbr = Mid(searchRecsTemp(index + I), 36, 8)
                                TempPayType.AuditDate = GetDateFromCCYYMMDDString(Mid(searchRecsTemp(index + I), 44, 8))
                                TempPayType.AuditId = Mid(searchRecsTemp(index + I), 52, 4)
                                ' Assigned only after every field has parsed, so a row that throws
                                ' leaves its slot Nothing and the loop moves on.
                                _PayTypes(index) = TempPayType
                            Catch ex As Exception
                            End Try
                        Next

                    Case "04"
                        ReDim _PayTypes(0)
                    Case "05"

                End Select

            Catch ex As Exception
                ReDim _PayTypes(0)

            End Try

            _IsProcessing = False
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Runs when a server request times out on a callback it is registered with. It detaches the
    ''' two district handlers, the four HR list handlers and its own EntryPoint._SCB timeout
    ''' registration, then clears both wait flags, so any waiting function returns whatever its
    ''' result field holds at that moment.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        Try
            'UNREGISTER HANDLERS HERE

            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetGLDSYSDistrict
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessGetGLDSYSDistrictsDictionary
            RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForPayCodes
            RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForPaySchedules
            RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForVolDeds
            RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessCallForPayTypes
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout

        Catch ex As Exception
        End Try
        ' The flags are cleared outside the Try, so a failure while detaching still ends the
        ' waits.
        _IsSearching = False
        _IsProcessing = False
    End Sub
#End Region


#Region "   	Method:		GetLocationRecords"

    ''' <summary>
    ''' Public, so other code can read the last location list and the district it was fetched for.
    ''' _LocationDist is that district padded to two characters with leading '0'.
    ''' </summary>
    Public Shared _Locations() As PERPAY.LOCATION = Nothing
    Public Shared _LocationDist As String = ""

    ''' <summary>
    ''' Fetches location records for a district, optionally one location, with command 12 option 14
    ''' on task module HRMFMN2, after SetupHRServer. The eight-character parameter starts as spaces,
    ''' and Mid statements write the district into positions 1-2 and a non-blank location into 3-6
    ''' without changing its length. District "5" and location "AB" give "05AB" followed by four
    ''' spaces.
    ''' </summary>
    Friend Shared Function GetLocationRecords(ByRef HRSearchSocket As TELTANORSocketProxy, District As String, Optional Location As String = "") As PERPAY.LOCATION()

        SetupHRServer()

        Dim sParams As String = ""

        EntryPoint._HRSCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._HRSCB.ResetRecords()
        EntryPoint._HRSCB.SuppressStatus = True

        ReDim _Locations(0)

        Try
            sParams = sParams.PadRight(8, " "c)
            ' PadLeft never shortens, but the Mid statement writes at most two characters, so a
            ' three-character district keeps only its first two; a location longer than four
            ' characters is cut the same way.
            Mid(sParams, 1, 2) = District.PadLeft(2, "0"c)
            If Location.Trim <> "" Then
                Mid(sParams, 3, 4) = Location
            End If
        Catch ex As Exception
        End Try

        _LocationDist = District.PadLeft(2, "0"c)

        AddHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessLocationRecord
        AddHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        Dim sti As New ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")
        HRSearchSocket.SendCommand(sti, New ServerCommandInfo(sti, "12", "14", "00", "N", sParams))
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return _Locations

    End Function

    Private Shared Sub ProcessLocationRecord(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If (MH.strCmd = "12") And (MH.strOption = "14") Then
            RemoveHandler EntryPoint._HRSCB.NotifyReceiveComplete, AddressOf ProcessLocationRecord
            RemoveHandler EntryPoint._HRSCB.NotifyServerTimeout, AddressOf HandleTimeout

            Dim tempRecords() As String = EntryPoint._HRSCB.Records

            ' An empty first slot yields the one-element Nothing array.
            If tempRecords(LBound(tempRecords)) Is Nothing Then
                ReDim _Locations(0)
                _IsProcessing = False
                Exit Sub
            End If

            Dim searchRecsTemp() As String = EntryPoint.SplitRecords(tempRecords, MH.strRec_Size)

            Try
                Select Case MH.strStatus
                    Case "03"
                        ' Vars to reduce method calls
                        Dim __locSize2 As Integer = PERPAY.LOCATION.GetSize(EntryPoint._MySocketProxy.ServerDataType)
                        ReDim _Locations(UBound(searchRecsTemp))

                        For RecIndex As Integer = 0 To UBound(searchRecsTemp)
                            Dim tempLocation As New PERPAY.LOCATION()
                            'bug 7735; connecting with pay rather than validatepayaccount call of getlocation
                            tempLocation = tempLocation.FromString(Mid(searchRecsTemp(RecIndex), 1, __locSize2), EntryPoint._MySocketProxy.ServerDataType)
                            _Locations(RecIndex) = tempLocation
                        Next

                    Case "04"
                        ReDim _Locations(0)
                    Case "05"

                End Select

            Catch ex As Exception
                ReDim _Locations(0)

            End Try

            _IsProcessing = False

        End If

    End Sub
#End Region

End Class
