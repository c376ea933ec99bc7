' Stand-in for the finance server's warrant requests of the AP warrant screens (PROTOCOL.md F7 warrant
' search GLD/WARR 10/03, F3 warrant address 10/04, F5 APY account lines 02/01, F1 cancel APY warrant
' 02/02) and the fiscal calendar (F20 GLD/GLD 36/01), answered from the warrants, warrantaddr,
' apyaccounts and fiscal tables.
Imports System.Globalization
Imports TELTANORSystem.Databases

''' <summary>
''' Warrant rows (warrants table) are APY or PAY; district "00" holds voided warrant numbers (no
''' type). Dates in the tables are CCYYMMDD or blank.
''' </summary>
Public Module ApWarrants

    ''' <summary>
    ''' F7: data type a3 + dist n3 (blank = all, "000" = voided numbers of any type) + FY4 (blank =
    ''' all) + from n8 + to n8 (blank = all) + date-paid from D8 + to D8 (blank = any) + status
    ''' (A = all). A progress message (05), then 03 with the WARRANT records in number order, or 04.
    ''' </summary>
    <Request("GLD", "WARR", "10", "03")>
    Public Function SearchWarrants(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(43)
        Dim type As String = data.Substring(0, 3).Trim()
        Dim dist As String = data.Substring(3, 3)
        Dim fy As String = data.Substring(6, 4)
        Dim noFrom As String = data.Substring(10, 8)
        Dim noTo As String = data.Substring(18, 8)
        Dim dateFrom As String = data.Substring(26, 8)
        Dim dateTo As String = data.Substring(34, 8)
        Dim status As String = data.Substring(42, 1)
        Dim found As List(Of Dictionary(Of String, String))
        SyncLock DataStore.Lock
            found = DataStore.Table("warrants").Where(Function(r) _
                (If(dist = "000", r("DiNo") = "00", r("Type") = type AndAlso r("DiNo") <> "00")) AndAlso
                (dist.Trim() = "" OrElse r("DiNo") = Xds.Dist2(dist)) AndAlso
                (fy.Trim() = "" OrElse r("YrNo") = Xds.Yr2(fy)) AndAlso
                (noFrom.Trim() = "" OrElse (r("No") >= noFrom AndAlso r("No") <= If(noTo.Trim() = "", noFrom, noTo))) AndAlso
                (dateFrom.Trim() = "" OrElse (r("DatePaid") >= dateFrom AndAlso r("DatePaid") <= If(dateTo.Trim() = "", dateFrom, dateTo))) AndAlso
                (status = "A" OrElse status.Trim() = "" OrElse r("Status") = status)).
                OrderBy(Function(r) r("No")).ThenBy(Function(r) r("DiNo")).ToList()
        End SyncLock
        Dim progress As ServerReply = Reply(req, "05", "Searching warrants: " & found.Count & " found")
        If found.Count = 0 Then Return {progress, Reply(req, "04", "No warrant records found")}
        Return {progress, Reply(req, "03", "", found.Select(Function(r) WarrantOf(r).AsString(conn.ServerDataType)))}
    End Function

    ''' <summary>F3: data dist n3 + FY4 + warrant n8; 03 with the D_WARRANT_ADDR record, 04 when none is stored.</summary>
    <Request("GLD", "WARR", "10", "04")>
    Public Function WarrantAddress(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim key As String() = WarrantKey(req.Message)
        SyncLock DataStore.Lock
            Dim row = DataStore.Table("warrantaddr").FirstOrDefault(Function(r) r("DiNo") = key(0) AndAlso r("YrNo") = key(1) AndAlso r("No") = key(2))
            If row Is Nothing Then Return {Reply(req, "04", "No warrant address")}
            Dim rec As New GLDSYS.D_WARRANT_ADDR With {.VeAddrNo = row("VeAddrNo"), .VeAddr1 = row("VeAddr1"), .VeAddr2 = row("VeAddr2"),
                                                       .VeAddr3 = row("VeAddr3"), .VeCity = row("VeCity"), .VeState = row("VeState"), .VeZip = row("VeZip")}
            Return {Reply(req, "03", "", rec.AsString(conn.ServerDataType))}
        End SyncLock
    End Function

    ''' <summary>
    ''' F5: data dist n3 + FY4 + warrant n8 + 100 spaces; 03 with the APY_ACCOUNTS records newest
    ''' (highest Seq) first – the client reverses them – or 04 when the warrant has no lines.
    ''' </summary>
    <Request("GLD", "WARR", "02", "01")>
    Public Function ApyAccounts(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim key As String() = WarrantKey(req.Message)
        Dim records As List(Of String)
        SyncLock DataStore.Lock
            records = DataStore.Table("apyaccounts").Where(Function(r) r("DiNo") = key(0) AndAlso r("YrNo") = key(1) AndAlso r("No") = key(2)).
                OrderByDescending(Function(r) CInt(r("Seq"))).
                Select(Function(r) New GLDSYS.APY_ACCOUNTS With {.Amount = Val(r("Amount")), .RefType = r("RefType"), .RefNo = r("RefNo"),
                                                                 .Acctclass = r("Acctclass"), .InvNo = r("InvNo"), .DatePaid = ToDate(r("DatePaid")),
                                                                 .LiabFlag = r("LiabFlag"), .UtFlag = r("UtFlag"), .Aa1099Flag = r("Aa1099Flag")}.
                                    AsString(conn.ServerDataType)).ToList()
        End SyncLock
        If records.Count = 0 Then Return {Reply(req, "04", "No account lines")}
        Return {Reply(req, "03", "", records)}
    End Function

    ''' <summary>F1 first message (status 01): the cancel data is kept until the second message.</summary>
    <Request("GLD", "WARR", "02", "02", "01")>
    Public Function CancelWarrantData(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        conn.State("CancelWarrant") = req.Message
        Return New ServerReply() {}
    End Function

    ''' <summary>
    ''' F1 second message (status 03): data of the first = dist n3 + FY4 + warrant n8 + cancel date
    ''' D8 + description a30 + cash-transfer flag + logon dist n3 + logon year a4 + transfer no n6.
    ''' The APY warrant must exist, be O or S (or V with a date paid), and the date must lie in its
    ''' fiscal year, not before the date paid; then it gets status C with the date and description.
    ''' 03 = cancelled, 04 with the reason.
    ''' </summary>
    <Request("GLD", "WARR", "02", "02", "03")>
    Public Function CancelWarrant(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim sent As Object = Nothing
        If Not conn.State.TryGetValue("CancelWarrant", sent) Then Return {Reply(req, "04", "No cancel data received")}
        conn.State.Remove("CancelWarrant")
        Dim data As String = CStr(sent).PadRight(53)
        Dim key As String() = WarrantKey(data)
        Dim cancelDate As String = data.Substring(15, 8)
        Dim desc As String = data.Substring(23, 30).TrimEnd()
        SyncLock DataStore.Lock
            Dim row = DataStore.Table("warrants").FirstOrDefault(Function(r) r("Type") = "APY" AndAlso r("DiNo") = key(0) AndAlso r("YrNo") = key(1) AndAlso r("No") = key(2))
            If row Is Nothing Then Return {Reply(req, "04", "Warrant " & key(2) & " not found in district " & key(0) & " year " & key(1))}
            If Not (row("Status") = "O" OrElse row("Status") = "S" OrElse row("Status").Trim() = "" OrElse
                    (row("Status") = "V" AndAlso row("DatePaid").Trim() <> "")) Then
                Return {Reply(req, "04", "Warrant " & key(2) & " has status " & row("Status") & " and cannot be cancelled")}
            End If
            Dim fiscal = FiscalYear(key(1))
            If fiscal Is Nothing OrElse cancelDate < fiscal("Start") OrElse cancelDate > fiscal("End") Then
                Return {Reply(req, "04", "Cancel date " & cancelDate & " is not in fiscal year " & key(1))}
            End If
            If cancelDate < row("DatePaid") Then Return {Reply(req, "04", "Cancel date " & cancelDate & " is before the warrant date")}
            row("Status") = "C"
            row("DateStamp") = cancelDate
            row("Desc") = desc
        End SyncLock
        Return {Reply(req, "03", "Warrant " & key(2) & " cancelled")}
    End Function

    ''' <summary>
    ''' F20: data = fiscal year (last 2 digits). Info = FY a2 + software date (today) + first day +
    ''' last day of the fiscal year, each CCYYMMDD; 04 when the year is not in the calendar.
    ''' </summary>
    <Request("GLD", "GLD", "36", "01")>
    Public Function FiscalCalendar(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim fy As String = Xds.Yr2(req.Message)
        SyncLock DataStore.Lock
            Dim row = FiscalYear(fy)
            If row Is Nothing Then Return {Reply(req, "04", "Fiscal year " & fy & " is not in the fiscal calendar")}
            Return {Reply(req, "03", fy & Today.ToString("yyyyMMdd", CultureInfo.InvariantCulture) & row("Start") & row("End"))}
        End SyncLock
    End Function

    ''' <summary>The fiscal table row of a 2-digit year, or Nothing (call under DataStore.Lock).</summary>
    Public Function FiscalYear(fy As String) As Dictionary(Of String, String)
        Return DataStore.Table("fiscal").FirstOrDefault(Function(r) r("YrNo") = fy)
    End Function

    ''' <summary>The WARRANT record of a warrants table row.</summary>
    Public Function WarrantOf(row As Dictionary(Of String, String)) As GLDSYS.WARRANT
        Return New GLDSYS.WARRANT With {
            .No = row("No"), .DiNo = row("DiNo"), .YrNo = row("YrNo"), .Status = row("Status"), .Flag = row("Flag"),
            .DatePaid = ToDate(row("DatePaid")), .DateStamp = ToDate(row("DateStamp")), .Desc = row("Desc"), .VeNo = row("VeNo"),
            .Ssn = row("Ssn"), .Name = row("Name"), .Amount = Val(row("Amount")), .ReissueNo = row("ReissueNo"),
            .RefType = row("RefType"), .RefNo = row("RefNo"), .RefDi = row("RefDi"), .RefYr = row("RefYr"),
            .ProcessDate = ToDate(row("ProcessDate")), .ProcessId = row("ProcessId"), .ProcessTime = CInt(Val(row("ProcessTime"))),
            .AuditDate = ToDate(row("AuditDate")), .AuditId = row("AuditId"), .AuditTime = CInt(Val(row("AuditTime")))}
    End Function

    ''' <summary>CCYYMMDD (blank = no date) to a Date.</summary>
    Public Function ToDate(text As String) As Date
        Dim day As Date
        Date.TryParseExact(Trim(text), "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, day)
        Return day
    End Function

    ''' <summary>Data starting dist n3 + FY4 + warrant n8 → {dist 2 digits, year 2 digits, warrant n8}.</summary>
    Private Function WarrantKey(data As String) As String()
        data = If(data, "").PadRight(15)
        Return {Xds.Dist2(data.Substring(0, 3)), Xds.Yr2(data.Substring(3, 4)), data.Substring(7, 8)}
    End Function

End Module
