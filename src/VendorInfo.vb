' Fetches a vendor's fixed-width master record, its additional addresses and the district's vendor
' security messages from the server, and parses them into public structures. Each request method
' sets the shared socket callback to cache records, attaches a receive handler and HandleTimeout,
' sends one command, and then pumps the message loop until _IsSearching and _IsProcessing are both
' cleared. The matching handler checks the reply header's command and option, detaches itself and
' slices the text by 1-based column positions. Additional addresses reuse the remit address held
' in _SearchData, so a vendor search has to finish first. HandleTimeout detaches every receive
' handler and clears the flags so a waiting request can return.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORDatabases


Public Class VendorInfo
    ''' <summary>
    ''' Command and option codes sent with each request. All receive handlers listen on the one
    ''' shared NotifyReceiveComplete event, so each handler compares the reply header's strCmd and
    ''' strOption against its own pair to pick out its reply.
    ''' </summary>
    Private Const C_CMD_VENDOR As String = "52"
    Private Const C_CMD_ADDLADDR As String = "50"'ADDITIONAL ADDRESS RECORD
    Private Const C_OPTION_ADDLADDR As String = "04"'ADDITIONAL ADDRESS RECORD
    Private Const C_OPTION_RECORD = "01" 'Search for a vendor record
    Private Const C_OPTION_SECURITY = "11"  ' Get vendor security messages
    Private strVendorAddress As String
    ''' <summary>
    ''' _IsSearching is true from sending a command until its reply handler starts or a timeout
    ''' occurs, and _IsProcessing is true while a handler parses. The request methods wait on the
    ''' two in turn, so the handlers raise _IsProcessing before clearing _IsSearching to keep at
    ''' least one true throughout.
    ''' </summary>
    Private _IsSearching As Boolean = False
    Private _IsUpdating As Boolean = False
    Private _IsProcessing As Boolean = False
    ''' <summary>
    ''' _SearchData holds the last vendor record parsed; ProcessAddlAddressSearch copies its remit
    ''' fields into slot 0 of _AddlAddressData.
    ''' </summary>
    Public _SearchData As VendorRecord
    Public _AddlAddressData() As AddlAddressRecord
    Public _VendorMsg() As VendorSecurityMessage
    Public _Vendor1099Preset() As Vendor1099Preset
    ''' <summary>
    ''' Set to 1 after a vendor record is parsed, and after an additional-address search to the
    ''' number of server records, not counting slot 0.
    ''' </summary>
    Public _RecordCount As Integer = 0
    Public _SearchIsDone As Boolean = True

    Public Property VendorAddress() As String
        Get
            VendorAddress = strVendorAddress
        End Get
        Set(ByVal Value As String)
            strVendorAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' Raised by the shared callback when the server does not answer. It detaches all three receive
    ''' handlers, whichever one is attached, so a late reply is not parsed, then detaches itself;
    ''' each step sits in its own Try so a failure there still lets the flags be reset.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessVendorSearch
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessVendorSecurity
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAddlAddressSearch
        Catch ex As Exception
        End Try
        Try
            'Make sure we aren't already receiving one
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        ' Clearing both flags ends both DoEvents loops in whichever request method is waiting.
        _IsSearching = False
        _IsProcessing = False
        _SearchIsDone = True
        EntryPoint._mainForm.DisplayStatus("Server timed out")
        Me.UpdateSearchStatus()
    End Sub


    ''' <summary>
    ''' Sends a vendor request with the given command, option and message text, then waits while
    ''' still pumping window messages until ProcessVendorSearch or HandleTimeout clears the flags.
    ''' ProcessVendorSearch reacts only to the vendor command with the record option, so any other
    ''' pair leaves this method waiting until the timeout.
    ''' </summary>
    Protected Friend Sub Search(ByVal strMsg As String, ByVal strCommand As String, ByVal strOption As String)
        Try
            ' Caching and ResetRecords come before the send so that EntryPoint._SCB.Records holds
            ' only this reply when the handler reads it.
            EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
            EntryPoint._SCB.ResetRecords()
            AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessVendorSearch
            AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
            'Begin searching
            _IsSearching = True
            Me.UpdateSearchStatus()

            ' Assigning Nothing to the structure resets every field to Nothing, so a search that
            ' finds no record leaves _SearchData empty instead of holding the previous vendor.
            _SearchData = Nothing

            Dim ti As New ServerTaskInfo("GLD", "GLD", "GENERAL")

            EntryPoint._MySocketProxy.SendCommand(ti, New ServerCommandInfo(ti, strCommand, strOption, "00", "Y", strMsg))
            ' The first loop ends when the handler starts parsing (or on timeout), the second when
            ' parsing finishes; DoEvents keeps the form responsive meanwhile.
            Do While _IsSearching
                Application.DoEvents()
            Loop
            Do While _IsProcessing
                Application.DoEvents()
            Loop
        Catch ex As Exception
            System.Console.WriteLine("VendorInfo.Search error: " & ex.Message)
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessVendorSearch
            RemoveHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
            EntryPoint._mainForm.DisplayStatus("VendorInfo.Search error: " & ex.Message)
        Finally
            ' The flags are reset whatever the outcome so the next request does not start with a
            ' stale wait state.
            _IsSearching = False
            _IsProcessing = False
            _SearchIsDone = True
        End Try
        Me.UpdateSearchStatus()
    End Sub

''' <summary>
''' Receive handler for the vendor record reply. It ignores any reply whose header is not the vendor
''' command with the record option; on a match it detaches itself before parsing so a second
''' notification is not handled.
''' </summary>
Protected Friend Sub ProcessVendorSearch(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)

    If MH.strCmd = C_CMD_VENDOR And MH.strOption = C_OPTION_RECORD Then

        Try
            'Make sure we don't get this one again
            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessVendorSearch
            ' _IsProcessing is raised before _IsSearching is cleared, so Search moves from its
            ' first wait loop to its second instead of returning before the record is parsed.
            _IsProcessing = True
            _IsSearching = False
            Me.UpdateSearchStatus()
            Dim strRecordInfo() As String
            strRecordInfo = EntryPoint._SCB.Records


            ' A first cached element of Nothing means the server returned no record: the flags are
            ' cleared and _SearchData stays as Search reset it.
            If strRecordInfo(LBound(strRecordInfo)) Is Nothing Then
                _IsProcessing = False
                _SearchIsDone = True
                Me.UpdateSearchStatus()
                Exit Sub
            End If
            _RecordCount = 1

            ' Only the first cached record is parsed. Starts are 1-based columns and lengths are
            ' character counts: District is columns 1-2, VendorNumber 3-8, VendorName 9-38, so
            ' each start is the previous start plus its length. VB.Mid returns a shorter or empty
            ' string when the record ends early, so a short record leaves trailing fields short or
            ' empty instead of raising.
            With _SearchData
                .District = VB.Mid(strRecordInfo(0), 1, 2)
                .VendorNumber = VB.Mid(strRecordInfo(0), 3, 6)
                .VendorName = VB.Mid(strRecordInfo(0), 9, 30)
                .VendorAddress1 = VB.Mid(strRecordInfo(0), 39, 30)
                .VendorAddress2 = VB.Mid(strRecordInfo(0), 69, 30)
                .VendorAddress3 = VB.Mid(strRecordInfo(0), 99, 30)
                .VendorCity = VB.Mid(strRecordInfo(0), 129, 18)
                .VendorState = VB.Mid(strRecordInfo(0), 147, 2)
                .VendorZipcode = VB.Mid(strRecordInfo(0), 149, 10)
                .RemitName = VB.Mid(strRecordInfo(0), 159, 30)
                .RemitAddress1 = VB.Mid(strRecordInfo(0), 189, 30)
                .RemitAddress2 = VB.Mid(strRecordInfo(0), 219, 30)
                .RemitAddress3 = VB.Mid(strRecordInfo(0), 249, 30)
                .RemitCity = VB.Mid(strRecordInfo(0), 279, 18)
                .RemitState = VB.Mid(strRecordInfo(0), 297, 2)
                .RemitZipcode = VB.Mid(strRecordInfo(0), 299, 10)
                .Flag1099 = VB.Mid(strRecordInfo(0), 309, 1)
                ' Columns are not read in order: Deleted and Preset1099 at 351-352 follow
                ' VE_1099_NAME (321-350), and the VE_ fields further down fill the gaps between
                ' the older fields, e.g. DiscountRate 423-426 sits between VE_TERMS_TIME (421-422)
                ' and VE_AS_DIST (427-428).
                .Deleted = VB.Mid(strRecordInfo(0), 351, 1)
                .Preset1099 = VB.Mid(strRecordInfo(0), 352, 1)
                .DiscountRate = VB.Mid(strRecordInfo(0), 423, 4)
                .UseTaxRate1 = VB.Mid(strRecordInfo(0), 439, 4)
                .UseTaxRate2 = VB.Mid(strRecordInfo(0), 443, 4)
                .Type = VB.Mid(strRecordInfo(0), 487, 2)
                .MessageFlag = VB.Mid(strRecordInfo(0), 541, 1)
                .UTFlag = VB.Mid(strRecordInfo(0), 542, 1)
                ' AddlAddressCount comes from columns 1653-1656, right after VEE_ADDTL_CATEGORY_9
                ' (1649-1652).
                .AddlAddressCount = VB.Mid(strRecordInfo(0), 1653, 4)
                .VE_HOLD_PYMT = VB.Mid(strRecordInfo(0), 310, 1)
                .VE_ID_NO = VB.Mid(strRecordInfo(0), 311, 10)
                .VE_1099_NAME = VB.Mid(strRecordInfo(0), 321, 30)
                .VE_CONTACT = VB.Mid(strRecordInfo(0), 353, 20)
                .VE_PHONE_AC = VB.Mid(strRecordInfo(0), 373, 3)
                .VE_PHONE_NO = VB.Mid(strRecordInfo(0), 376, 7)
                .VE_COMMENT = VB.Mid(strRecordInfo(0), 383, 30)
                .VE_RATING = VB.Mid(strRecordInfo(0), 413, 8)
                .VE_TERMS_TIME = VB.Mid(strRecordInfo(0), 421, 2)
                .VE_AS_DIST = VB.Mid(strRecordInfo(0), 427, 2)
                .VE_AS_NAME = VB.Mid(strRecordInfo(0), 429, 8)
                .VE_AS_EXTENSION = VB.Mid(strRecordInfo(0), 437, 2)
                .VE_U_T_OB_1 = VB.Mid(strRecordInfo(0), 447, 8)
                .VE_U_T_SO_1 = VB.Mid(strRecordInfo(0), 455, 8)
                .VE_U_T_OB_2 = VB.Mid(strRecordInfo(0), 463, 8)
                .VE_U_T_SO_2 = VB.Mid(strRecordInfo(0), 471, 8)
                .VE_REV_CASH_OB = VB.Mid(strRecordInfo(0), 479, 8)
                .VE_CATEGORY = VB.Mid(strRecordInfo(0), 489, 4)
                .VE_FAX_AC = VB.Mid(strRecordInfo(0), 493, 3)
                .VE_FAX_NO = VB.Mid(strRecordInfo(0), 496, 7)
                .VE_DATE_USED = VB.Mid(strRecordInfo(0), 503, 8)
                .VE_AUDIT_DATE = VB.Mid(strRecordInfo(0), 511, 8)
                .VE_AUDIT_ID = VB.Mid(strRecordInfo(0), 519, 4)
                .VE_AUDIT_TIME = VB.Mid(strRecordInfo(0), 523, 8)
                .VE_SSN_0 = VB.Mid(strRecordInfo(0), 531, 1)
                .VE_SSN = VB.Mid(strRecordInfo(0), 532, 9)
                .VE_SHIP_PCT = VB.Mid(strRecordInfo(0), 543, 2)
                .VEE_BANK_TR_TYPE = VB.Mid(strRecordInfo(0), 545, 2)
                .VEE_BANK_ABA_NO = VB.Mid(strRecordInfo(0), 547, 10)
                .VEE_BANK_ACCT_NO = VB.Mid(strRecordInfo(0), 557, 18)
                .VEE_CONT_NAME_1 = VB.Mid(strRecordInfo(0), 575, 30)
                .VEE_CONT_NAME_2 = VB.Mid(strRecordInfo(0), 605, 30)
                .VEE_CONT_NAME_3 = VB.Mid(strRecordInfo(0), 635, 30)
                .VEE_CONT_TITLE_1 = VB.Mid(strRecordInfo(0), 665, 30)
                .VEE_CONT_TITLE_2 = VB.Mid(strRecordInfo(0), 695, 30)
                .VEE_CONT_TITLE_3 = VB.Mid(strRecordInfo(0), 725, 30)
                .VEE_CONT_DEPT_1 = VB.Mid(strRecordInfo(0), 755, 30)
                .VEE_CONT_DEPT_2 = VB.Mid(strRecordInfo(0), 785, 30)
                .VEE_CONT_DEPT_3 = VB.Mid(strRecordInfo(0), 815, 30)
                .VEE_CONT_PHONE_1_1 = VB.Mid(strRecordInfo(0), 845, 24)
                .VEE_CONT_PHONE_1_2 = VB.Mid(strRecordInfo(0), 869, 24)
                .VEE_CONT_PHONE_1_3 = VB.Mid(strRecordInfo(0), 893, 24)
                .VEE_CONT_PHONE_1_4 = VB.Mid(strRecordInfo(0), 917, 24)
                .VEE_CONT_PHONE_1_5 = VB.Mid(strRecordInfo(0), 941, 24)
                .VEE_CONT_PHONE_1_6 = VB.Mid(strRecordInfo(0), 965, 24)
                .VEE_CONT_PHONE_2_1 = VB.Mid(strRecordInfo(0), 989, 24)
                .VEE_CONT_PHONE_2_2 = VB.Mid(strRecordInfo(0), 1013, 24)
                .VEE_CONT_PHONE_2_3 = VB.Mid(strRecordInfo(0), 1037, 24)
                .VEE_CONT_PHONE_2_4 = VB.Mid(strRecordInfo(0), 1061, 24)
                .VEE_CONT_PHONE_2_5 = VB.Mid(strRecordInfo(0), 1085, 24)
                .VEE_CONT_PHONE_2_6 = VB.Mid(strRecordInfo(0), 1109, 24)
                .VEE_CONT_PHONE_3_1 = VB.Mid(strRecordInfo(0), 1133, 24)
                .VEE_CONT_PHONE_3_2 = VB.Mid(strRecordInfo(0), 1157, 24)
                .VEE_CONT_PHONE_3_3 = VB.Mid(strRecordInfo(0), 1181, 24)
                .VEE_CONT_PHONE_3_4 = VB.Mid(strRecordInfo(0), 1205, 24)
                .VEE_CONT_PHONE_3_5 = VB.Mid(strRecordInfo(0), 1229, 24)
                .VEE_CONT_PHONE_3_6 = VB.Mid(strRecordInfo(0), 1253, 24)
                .VEE_CONT_EMAIL_1 = VB.Mid(strRecordInfo(0), 1277, 50)
                .VEE_CONT_EMAIL_2 = VB.Mid(strRecordInfo(0), 1327, 50)
                .VEE_CONT_EMAIL_3 = VB.Mid(strRecordInfo(0), 1377, 50)
                .VEE_CONT_WEB_PAGE_1 = VB.Mid(strRecordInfo(0), 1427, 50)
                .VEE_CONT_WEB_PAGE_2 = VB.Mid(strRecordInfo(0), 1477, 50)
                .VEE_CONT_WEB_PAGE_3 = VB.Mid(strRecordInfo(0), 1527, 50)
                .VEE_ACCT_NO = VB.Mid(strRecordInfo(0), 1577, 20)
                .VEE_AUDIT_DATE = VB.Mid(strRecordInfo(0), 1597, 8)
                .VEE_AUDIT_ID = VB.Mid(strRecordInfo(0), 1605, 4)
                .VEE_AUDIT_TIME = VB.Mid(strRecordInfo(0), 1609, 8)
                .VEE_ADDTL_CATEGORY_1 = VB.Mid(strRecordInfo(0), 1617, 4)
                .VEE_ADDTL_CATEGORY_2 = VB.Mid(strRecordInfo(0), 1621, 4)
                .VEE_ADDTL_CATEGORY_3 = VB.Mid(strRecordInfo(0), 1625, 4)
                .VEE_ADDTL_CATEGORY_4 = VB.Mid(strRecordInfo(0), 1629, 4)
                .VEE_ADDTL_CATEGORY_5 = VB.Mid(strRecordInfo(0), 1633, 4)
                .VEE_ADDTL_CATEGORY_6 = VB.Mid(strRecordInfo(0), 1637, 4)
                .VEE_ADDTL_CATEGORY_7 = VB.Mid(strRecordInfo(0), 1641, 4)
                .VEE_ADDTL_CATEGORY_8 = VB.Mid(strRecordInfo(0), 1645, 4)
                .VEE_ADDTL_CATEGORY_9 = VB.Mid(strRecordInfo(0), 1649, 4)
                ' These last three fields replace Chr(0) with spaces, so a reply padded with null
                ' characters yields blank text; the record ends at column 1700 (1665 plus 36 minus
                ' 1).
                .VEC_COMMENT_CNT = Replace(VB.Mid(strRecordInfo(0), 1657, 4), Chr(0), " ")
                .VEA_COMMODITY_CNT = Replace(VB.Mid(strRecordInfo(0), 1661, 4), Chr(0), " ")
                .FILLER = Replace(VB.Mid(strRecordInfo(0), 1665, 36), Chr(0), " ")
            End With

            _IsProcessing = False
            _SearchIsDone = True


        Catch ex As Exception
            System.Console.WriteLine("VendorInfo.ProcessVendorSearch error: " & ex.Message)
        Finally
            ' Runs after a successful parse and after an exception alike, so Search's wait loops
            ' always end.
            _IsSearching = False
            _IsProcessing = False
            _SearchIsDone = True
        End Try
        Me.UpdateSearchStatus()
    End If
End Sub
    ''' <summary>
    ''' Requests the additional address records for a vendor and waits in the same way as Search. A
    ''' message of exactly 6 characters gets UserDiNo prefixed; other lengths are sent unchanged.
    ''' The handler copies the remit address from _SearchData, so Search should have parsed the
    ''' vendor first.
    ''' </summary>
    Protected Friend Sub SearchAddlAddresses(ByVal strMsg As String)

        strVendorAddress = VendorAddress

        If strMsg.Length = 6 Then
            strMsg = UserDiNo & strMsg
        End If
        EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SCB.ResetRecords()
        AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAddlAddressSearch
        AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
        'Begin searching
        _IsSearching = True
        Me.UpdateSearchStatus()
        Dim ti As New ServerTaskInfo("GLD", "GLD", "GENERAL")

        EntryPoint._MySocketProxy.SendCommand(ti, New ServerCommandInfo(ti, C_CMD_ADDLADDR, C_OPTION_ADDLADDR, "00", "Y", strMsg))
        Do While _IsSearching
            Application.DoEvents()
        Loop
        Do While _IsProcessing
            Application.DoEvents()
        Loop

    End Sub

    ''' <summary>
    ''' Receive handler for the additional-address reply; it acts only on its own command and option
    ''' pair and detaches itself before parsing.
    ''' </summary>
    Protected Friend Sub ProcessAddlAddressSearch(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)

        If MH.strCmd = C_CMD_ADDLADDR And MH.strOption = C_OPTION_ADDLADDR Then


            Dim strRecord() As String = EntryPoint._SCB.Records

            RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessAddlAddressSearch

            _IsProcessing = True
            _IsSearching = False
            Me.UpdateSearchStatus()

            ' The header's record size is passed to EntryPoint.SplitRecords with the cached
            ' buffer, and each returned element is parsed as one address record; CInt raises if
            ' strRec_Size is not numeric.
            Dim intlen As Integer = CInt(MH.strRec_Size)

            Dim strRecordInfo() As String = EntryPoint._SCB.Records

            ' The array is one slot larger than the record count because slot 0 holds the vendor's
            ' remit address: with 3 records UBound is 2, ReDim(3) gives slots 0-3 and _RecordCount
            ' is 3. With no records ReDim(1) gives slots 0-1, only slot 0 is filled and
            ' _RecordCount is 0.
            If strRecordInfo(0) Is Nothing Then
                ReDim _AddlAddressData(1)
                _RecordCount = 0
            Else
                strRecord = EntryPoint.SplitRecords(strRecordInfo, intlen)
                _RecordCount = UBound(strRecord) + 1
                ReDim _AddlAddressData(UBound(strRecord) + 1)
            End If
            ' Slot 0 is built from _SearchData's remit fields with AddrNumber 00, so it reflects
            ' whichever vendor the last Search parsed.
            _AddlAddressData(0).District = _SearchData.District
            _AddlAddressData(0).VendorNumber = _SearchData.VendorNumber
            _AddlAddressData(0).AddrNumber = "00"
            _AddlAddressData(0).VendorName = _SearchData.RemitName
            _AddlAddressData(0).VendorAddress1 = _SearchData.RemitAddress1
            _AddlAddressData(0).VendorAddress2 = _SearchData.RemitAddress2
            _AddlAddressData(0).VendorAddress3 = _SearchData.RemitAddress3
            _AddlAddressData(0).VendorCity = _SearchData.RemitCity
            _AddlAddressData(0).VendorState = _SearchData.RemitState
            _AddlAddressData(0).VendorZipcode = _SearchData.RemitZipcode

            If strRecordInfo(0) Is Nothing Then
                Me.UpdateSearchStatus()
            Else
                Dim loopIndex As Integer
                For loopIndex = LBound(strRecord) To UBound(strRecord)
                    ' With 3 records the status reads Processing 1 of 3 vendor address records;
                    ' when UBound is 0 the IIf drops the final s.
                    EntryPoint._mainForm.DisplayStatus("Processing " & loopIndex + 1 & " of " & UBound(strRecord) + 1 & " vendor address record" & IIf(UBound(strRecord) = 0, "", "s").ToString)

                    ' Lets the status text repaint between records.
                    System.Windows.Forms.Application.DoEvents()

                    ' Server record i goes to slot i+1. Layout: District 1-2, VendorNumber 3-8,
                    ' AddrNumber 9-10, name 11-40, three address lines of 30 from column 41, city
                    ' 131-148, state 149-150, zip 151-160.
                    _AddlAddressData(loopIndex + 1).District = VB.Mid(strRecord(loopIndex), 1, 2)
                    _AddlAddressData(loopIndex + 1).VendorNumber = VB.Mid(strRecord(loopIndex), 3, 6)
                    _AddlAddressData(loopIndex + 1).AddrNumber = VB.Mid(strRecord(loopIndex), 9, 2)
                    _AddlAddressData(loopIndex + 1).VendorName = VB.Mid(strRecord(loopIndex), 11, 30)
                    _AddlAddressData(loopIndex + 1).VendorAddress1 = VB.Mid(strRecord(loopIndex), 41, 30)
                    _AddlAddressData(loopIndex + 1).VendorAddress2 = VB.Mid(strRecord(loopIndex), 71, 30)
                    _AddlAddressData(loopIndex + 1).VendorAddress3 = VB.Mid(strRecord(loopIndex), 101, 30)
                    _AddlAddressData(loopIndex + 1).VendorCity = VB.Mid(strRecord(loopIndex), 131, 18)
                    _AddlAddressData(loopIndex + 1).VendorState = VB.Mid(strRecord(loopIndex), 149, 2)
                    _AddlAddressData(loopIndex + 1).VendorZipcode = VB.Mid(strRecord(loopIndex), 151, 10)
                Next
            End If

            ' _IsSearching was already cleared above, so clearing _IsProcessing releases the
            ' second wait loop in SearchAddlAddresses.
            _IsProcessing = False
            Me.UpdateSearchStatus()

        End If


    End Sub

''' <summary>
''' Requests the security messages and 1099 preset flags, sending UserDiNo followed by UserYear as
''' the message text, and waits like Search; ProcessVendorSecurity fills _Vendor1099Preset and
''' _VendorMsg.
''' </summary>
Protected Friend Sub GetVendorSecurity()

    Dim strMsg As String = UserDiNo & UserYear

    EntryPoint._SCB.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
    EntryPoint._SCB.ResetRecords()
    AddHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessVendorSecurity
    AddHandler EntryPoint._SCB.NotifyServerTimeout, AddressOf HandleTimeout
    'Begin searching
    _IsSearching = True
    Me.UpdateSearchStatus()

    Dim ti As New ServerTaskInfo("GLD", "GLD", "GENERAL")

    EntryPoint._MySocketProxy.SendCommand(ti, New ServerCommandInfo(ti, C_CMD_VENDOR, C_OPTION_SECURITY, "00", "Y", strMsg))
    Do While _IsSearching
        Application.DoEvents()
    Loop
    Do While _IsProcessing
        Application.DoEvents()
    Loop


End Sub

    ''' <summary>
    ''' Unlike the other handlers this one parses strInfo, the text passed with the notification,
    ''' rather than the cached EntryPoint._SCB.Records.
    ''' </summary>
    Protected Friend Sub ProcessVendorSecurity(ByVal sender As Object, ByRef MH As MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As ServerRequestStatus)

        If MH.strCmd = C_CMD_VENDOR And MH.strOption = C_OPTION_SECURITY Then

        RemoveHandler EntryPoint._SCB.NotifyReceiveComplete, AddressOf ProcessVendorSecurity
        _IsProcessing = True
        _IsSearching = False
        Me.UpdateSearchStatus()


            Dim i As Integer
            Const intSTART1099 As Integer = 36
            Const intSTART As Integer = 54

            '---PROCESS 1099 PRESET DATA-------------------------------------------------
            ReDim _VendorMsg(10)
            ' ReDim with upper bounds 10 and 17 gives 11 messages and 18 preset flags and discards
            ' any earlier contents.
            ReDim _Vendor1099Preset(17)

        ' Flag i is the single character at column 36 plus i, so the 18 flags fill columns 36-53.
        Dim X As Integer = intSTART1099
        For i = 0 To 17
            _Vendor1099Preset(i).ai = Mid(strInfo, X, 1)
            X = X + 1
        Next i

        ' Messages start at column 54, right after the last flag, and are 30 characters each:
        ' message i starts at 54 plus 30 times i, so message 10 covers columns 354-383. Mid
        ' returns empty text for columns past the end of strInfo.
        X = intSTART
        For i = 0 To 10
            _VendorMsg(i).VendorMessage = Mid(strInfo, X, 30)
            X = X + 30
        Next i

            _IsProcessing = False
            Me.UpdateSearchStatus()

        End If

    End Sub

    Protected Friend Sub UpdateSearchStatus()

    End Sub


    ''' <summary>
    ''' One vendor master record as ProcessVendorSearch parses it; every field, rates and counts
    ''' included, is kept as the text sliced from the reply.
    ''' </summary>
    Public Structure VendorRecord
        Dim District As String
        Dim VendorNumber As String
        Dim VendorName As String
        Dim VendorAddress1 As String
        Dim VendorAddress2 As String
        Dim VendorAddress3 As String
        Dim VendorCity As String
        Dim VendorState As String
        Dim VendorZipcode As String
        Dim RemitName As String
        Dim RemitAddress1 As String
        Dim RemitAddress2 As String
        Dim RemitAddress3 As String
        Dim RemitCity As String
        Dim RemitState As String
        Dim RemitZipcode As String
        Dim Deleted As String
        Dim Preset1099 As String
        Dim Flag1099 As String
        Dim UseTaxRate1 As String
        Dim UseTaxRate2 As String
        Dim MessageFlag As String
        Dim UTFlag As String
        Dim DiscountRate As String
        Dim [Type] As String
        Dim AddlAddressCount As String
        'NEW FIELDS ADDED 09/10/02
        Dim VE_HOLD_PYMT As String
        Dim VE_ID_NO As String
        Dim VE_1099_NAME As String
        Dim VE_DELETED As String
        Dim VE_CONTACT As String
        Dim VE_PHONE_AC As String
        Dim VE_PHONE_NO As String
        Dim VE_COMMENT As String
        Dim VE_RATING As String
        Dim VE_TERMS_TIME As String
        Dim VE_AS_DIST As String
        Dim VE_AS_NAME As String
        Dim VE_AS_EXTENSION As String
        Dim VE_U_T_OB_1 As String
        Dim VE_U_T_SO_1 As String
        Dim VE_U_T_OB_2 As String
        Dim VE_U_T_SO_2 As String
        Dim VE_REV_CASH_OB As String
        Dim VE_CATEGORY As String
        Dim VE_FAX_AC As String
        Dim VE_FAX_NO As String
        Dim VE_DATE_USED As String
        Dim VE_AUDIT_DATE As String
        Dim VE_AUDIT_ID As String
        Dim VE_AUDIT_TIME As String
        Dim VE_SSN_0 As String
        Dim VE_SSN As String
        Dim VE_SHIP_PCT As String
        Dim VEE_BANK_TR_TYPE As String
        Dim VEE_BANK_ABA_NO As String
        Dim VEE_BANK_ACCT_NO As String
        Dim VEE_CONT_NAME_1 As String
        Dim VEE_CONT_NAME_2 As String
        Dim VEE_CONT_NAME_3 As String
        Dim VEE_CONT_TITLE_1 As String
        Dim VEE_CONT_TITLE_2 As String
        Dim VEE_CONT_TITLE_3 As String
        Dim VEE_CONT_DEPT_1 As String
        Dim VEE_CONT_DEPT_2 As String
        Dim VEE_CONT_DEPT_3 As String
        Dim VEE_CONT_PHONE_1_1 As String
        Dim VEE_CONT_PHONE_1_2 As String
        Dim VEE_CONT_PHONE_1_3 As String
        Dim VEE_CONT_PHONE_1_4 As String
        Dim VEE_CONT_PHONE_1_5 As String
        Dim VEE_CONT_PHONE_1_6 As String
        Dim VEE_CONT_PHONE_2_1 As String
        Dim VEE_CONT_PHONE_2_2 As String
        Dim VEE_CONT_PHONE_2_3 As String
        Dim VEE_CONT_PHONE_2_4 As String
        Dim VEE_CONT_PHONE_2_5 As String
        Dim VEE_CONT_PHONE_2_6 As String
        Dim VEE_CONT_PHONE_3_1 As String
        Dim VEE_CONT_PHONE_3_2 As String
        Dim VEE_CONT_PHONE_3_3 As String
        Dim VEE_CONT_PHONE_3_4 As String
        Dim VEE_CONT_PHONE_3_5 As String
        Dim VEE_CONT_PHONE_3_6 As String
        Dim VEE_CONT_EMAIL_1 As String
        Dim VEE_CONT_EMAIL_2 As String
        Dim VEE_CONT_EMAIL_3 As String
        Dim VEE_CONT_WEB_PAGE_1 As String
        Dim VEE_CONT_WEB_PAGE_2 As String
        Dim VEE_CONT_WEB_PAGE_3 As String
        Dim VEE_ACCT_NO As String
        Dim VEE_AUDIT_DATE As String
        Dim VEE_AUDIT_ID As String
        Dim VEE_AUDIT_TIME As String
        Dim VEE_ADDTL_CATEGORY_1 As String
        Dim VEE_ADDTL_CATEGORY_2 As String
        Dim VEE_ADDTL_CATEGORY_3 As String
        Dim VEE_ADDTL_CATEGORY_4 As String
        Dim VEE_ADDTL_CATEGORY_5 As String
        Dim VEE_ADDTL_CATEGORY_6 As String
        Dim VEE_ADDTL_CATEGORY_7 As String
        Dim VEE_ADDTL_CATEGORY_8 As String
        Dim VEE_ADDTL_CATEGORY_9 As String
        Dim VEA_ADDL_ADDR_CNT As String
        Dim VEC_COMMENT_CNT As String
        Dim VEA_COMMODITY_CNT As String
        Dim FILLER As String

        ''' <summary>
        ''' Builds a fixed-width line from the first 26 fields only: each value is padded with
        ''' spaces, then cut to its width, so long values are truncated and a Nothing field becomes
        ''' all spaces. The order differs from the parse layout, with Deleted, Preset1099 and
        ''' Flag1099 after the remit zip. Length is 331: 8 for district and number, 150 for each
        ''' address block, 23 for flags, rates, type and count.
        ''' </summary>
        Public Overrides Function ToString() As String


            Dim sb As New StringBuilder

            sb.Append(VB.Left(Me.District & Space(2), 2))
            sb.Append(VB.Left(Me.VendorNumber & Space(6), 6))
            sb.Append(VB.Left(Me.VendorName & Space(30), 30))
            sb.Append(VB.Left(Me.VendorAddress1 & Space(30), 30))
            sb.Append(VB.Left(Me.VendorAddress2 & Space(30), 30))
            sb.Append(VB.Left(Me.VendorAddress3 & Space(30), 30))
            sb.Append(VB.Left(Me.VendorCity & Space(18), 18))
            sb.Append(VB.Left(Me.VendorState & Space(2), 2))
            sb.Append(VB.Left(Me.VendorZipcode & Space(10), 10))
            sb.Append(VB.Left(Me.RemitName & Space(30), 30))
            sb.Append(VB.Left(Me.RemitAddress1 & Space(30), 30))
            sb.Append(VB.Left(Me.RemitAddress2 & Space(30), 30))
            sb.Append(VB.Left(Me.RemitAddress3 & Space(30), 30))
            sb.Append(VB.Left(Me.RemitCity & Space(18), 18))
            sb.Append(VB.Left(Me.RemitState & Space(2), 2))
            sb.Append(VB.Left(Me.RemitZipcode & Space(10), 10))
            sb.Append(VB.Left(Me.Deleted & Space(1), 1))
            sb.Append(VB.Left(Me.Preset1099 & Space(1), 1))
            sb.Append(VB.Left(Me.Flag1099 & Space(1), 1))
            sb.Append(VB.Left(Me.UseTaxRate1 & Space(4), 4))
            sb.Append(VB.Left(Me.UseTaxRate2 & Space(4), 4))
            sb.Append(VB.Left(Me.MessageFlag & Space(1), 1))
            sb.Append(VB.Left(Me.UTFlag & Space(1), 1))
            sb.Append(VB.Left(Me.DiscountRate & Space(4), 4))
            sb.Append(VB.Left(Me.Type & Space(2), 2))
            sb.Append(VB.Left(Me.AddlAddressCount & Space(4), 4))

            Return sb.ToString

        End Function


    End Structure

    ''' <summary>
    ''' One security message; ToString returns exactly 30 characters, padding short text and cutting
    ''' long text.
    ''' </summary>
    Public Structure VendorSecurityMessage
        Dim VendorMessage As String

        Public Overrides Function ToString() As String

            Dim sb As New StringBuilder
            sb.Append(VB.Left(Me.VendorMessage & Space(30), 30))

            Return sb.ToString

        End Function

    End Structure

    ''' <summary>
    ''' One 1099 preset flag; ToString returns exactly one character, a space when ai is empty or
    ''' Nothing.
    ''' </summary>
    Public Structure Vendor1099Preset
        Dim ai As String

        Public Overrides Function ToString() As String

            Dim sb As New StringBuilder

            sb.Append(VB.Left(Me.ai & Space(1), 1))

            Return sb.ToString

        End Function


    End Structure

    ''' <summary>
    ''' One vendor address. ToString writes 160 characters in the same column layout that
    ''' ProcessAddlAddressSearch reads, so a full-length record that was parsed formats back to the
    ''' same text.
    ''' </summary>
    Public Structure AddlAddressRecord
        Dim District As String
        Dim VendorNumber As String
        Dim AddrNumber As String
        Dim VendorName As String
        Dim VendorAddress1 As String
        Dim VendorAddress2 As String
        Dim VendorAddress3 As String
        Dim VendorCity As String
        Dim VendorState As String
        Dim VendorZipcode As String


        Public Overrides Function ToString() As String


            Dim sb As New StringBuilder

            sb.Append(VB.Left(Me.District & Space(2), 2))
            sb.Append(VB.Left(Me.VendorNumber & Space(6), 6))
            sb.Append(VB.Left(Me.AddrNumber & Space(2), 2))
            sb.Append(VB.Left(Me.VendorName & Space(30), 30))
            sb.Append(VB.Left(Me.VendorAddress1 & Space(30), 30))
            sb.Append(VB.Left(Me.VendorAddress2 & Space(30), 30))
            sb.Append(VB.Left(Me.VendorAddress3 & Space(30), 30))
            sb.Append(VB.Left(Me.VendorCity & Space(18), 18))
            sb.Append(VB.Left(Me.VendorState & Space(2), 2))
            sb.Append(VB.Left(Me.VendorZipcode & Space(10), 10))

            Return sb.ToString

        End Function


    End Structure


End Class
