' Stand-in for the finance server's hand-written warrant requests (PROTOCOL.md F9 GLD/WARR 03/05 search,
' F10 GLD/WARR 03/02 add APY hand warrant, F4 GLD/WARR 03/04 delete) over the shared tables warrants,
' warrantaddr and apyaccounts, and the program options (F25 GLD/GLD 09/04) and pseudo codes (F17
' GLD/GLD 18/03) that the AP hand-warrant screen reads.
Imports System.Globalization
Imports TELTANORSystem.Databases

''' <summary>
''' Hand warrants are the warrants rows with Hand = Y (APY and PAY). programoptions.txt:
''' DiNo|ProgramName|Data; pseudocodes.txt: DiNo|YrNo|PseudoCode|AcctClass.
''' </summary>
Public Module HandWarrants

    ''' <summary>Connection state key of an APY hand warrant being added (F10).</summary>
    Private Const ADD_STATE As String = "HandWarrants.Add"

    ''' <summary>What an F10 header (status 01) left for the account batches and the end message.</summary>
    Private Class PendingAdd
        Public Warrant As GLDSYS.WARRANT
        Public Address As Dictionary(Of String, String)
        Public ReadOnly Accounts As New List(Of String)
    End Class

    ''' <summary>
    ''' F9: data type a3 + dist n3 (blank = all) + FY4 (blank = all) + from n8 + to n8 (blank = all) +
    ''' date paid from/to D8 (blank = any) + status (A = all). A 05 progress reply, then 03 with the
    ''' WARRANT records of the hand warrants found, or 04.
    ''' </summary>
    <Request("GLD", "WARR", "03", "05")>
    Public Function Search(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(43)
        Dim type As String = data.Substring(0, 3)
        Dim dist As String = data.Substring(3, 3).Trim()
        Dim fy As String = data.Substring(6, 4).Trim()
        Dim fromNo As String = data.Substring(10, 8).Trim()
        Dim toNo As String = data.Substring(18, 8).Trim()
        Dim dateFrom As String = data.Substring(26, 8).Trim()
        Dim dateTo As String = data.Substring(34, 8).Trim()
        Dim status As String = data.Substring(42, 1).Trim()
        If toNo = "" Then toNo = fromNo
        If dateTo = "" Then dateTo = dateFrom

        Dim records As New List(Of String)
        SyncLock DataStore.Lock
            For Each row In DataStore.Table("warrants")
                If row("Hand") <> "Y" OrElse row("Type") <> type Then Continue For
                If dist <> "" AndAlso row("DiNo") <> Xds.Dist2(dist) Then Continue For
                If fy <> "" AndAlso row("YrNo") <> Xds.Yr2(fy) Then Continue For
                If fromNo <> "" AndAlso (Val(row("No")) < Val(fromNo) OrElse Val(row("No")) > Val(toNo)) Then Continue For
                If dateFrom <> "" AndAlso (row("DatePaid") < dateFrom OrElse row("DatePaid") > dateTo) Then Continue For
                If status <> "" AndAlso status <> "A" AndAlso row("Status") <> status Then Continue For
                records.Add(WarrantOf(row).AsString(conn.ServerDataType))
            Next
        End SyncLock
        Dim progress As ServerReply = Reply(req, "05", "Searching " & type & " hand warrants ...")
        If records.Count = 0 Then Return {progress, Reply(req, "04", "No warrant records found")}
        Return {progress, Reply(req, "03", "", records)}
    End Function

    ''' <summary>
    ''' F10, one message per status: 01 header (WARRANT padded to 200 + vendor address number n2) →
    ''' 03 accepted or 04 with the reason; 02 a batch of 117-character account lines (no reply);
    ''' 03 end → stores the warrant (APY, hand, status O), its address built from the vendor master
    ''' and its lines, then 03 or 04 with the reason.
    ''' </summary>
    <Request("GLD", "WARR", "03", "02")>
    Public Function Add(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "")
        Select Case req.Status
            Case "01"
                conn.State.Remove(ADD_STATE)
                Dim w As New GLDSYS.WARRANT(Left(data, GLDSYS.WARRANT.GetSize(conn.ServerDataType)))
                Dim addrNo As String = If(data.Length >= 202, data.Substring(200, 2), "00")
                If Trim(w.No) = "" OrElse Val(w.No) = 0 Then Return {Reply(req, "04", "Warrant number required")}
                SyncLock DataStore.Lock
                    ' Warrant numbers are unique within a fiscal year over all districts and types.
                    If DataStore.Table("warrants").Any(Function(r) r("YrNo") = Xds.Yr2(w.YrNo) AndAlso r("No") = w.No) Then
                        Return {Reply(req, "04", "Warrant " & w.No & " already exists")}
                    End If
                    Dim address As Dictionary(Of String, String) = Vendors.WarrantAddress(w.DiNo, w.VeNo, addrNo)
                    If address Is Nothing Then Return {Reply(req, "04", "Vendor " & w.VeNo & " address " & addrNo & " not found")}
                    conn.State(ADD_STATE) = New PendingAdd With {.Warrant = w, .Address = address}
                End SyncLock
                Return {Reply(req, "03", "Warrant " & w.No & " accepted")}
            Case "02"
                Dim pending As PendingAdd = TryCast(If(conn.State.ContainsKey(ADD_STATE), conn.State(ADD_STATE), Nothing), PendingAdd)
                If pending IsNot Nothing Then
                    For i As Integer = 0 To data.Length \ 117 - 1
                        pending.Accounts.Add(data.Substring(i * 117, 117))
                    Next
                End If
                Return New ServerReply() {}
            Case Else
                Dim pending As PendingAdd = TryCast(If(conn.State.ContainsKey(ADD_STATE), conn.State(ADD_STATE), Nothing), PendingAdd)
                conn.State.Remove(ADD_STATE)
                If pending Is Nothing Then Return {Reply(req, "04", "No warrant header was sent")}
                Return {StoreWarrant(req, conn, pending)}
        End Select
    End Function

    ''' <summary>Checks the lines of a pending add and stores warrant, address and lines.</summary>
    Private Function StoreWarrant(req As ServerRequest, conn As Connection, pending As PendingAdd) As ServerReply
        Dim w As GLDSYS.WARRANT = pending.Warrant
        Dim dist As String = Xds.Dist2(w.DiNo)
        Dim yr As String = Xds.Yr2(w.YrNo)
        If pending.Accounts.Count = 0 Then Return Reply(req, "04", "At least one account line is required")
        SyncLock DataStore.Lock
            Dim accounts = DataStore.Table("acctclasses").Where(Function(r) r("DiNo") = dist AndAlso r("YrNo") = yr).ToList()
            For i As Integer = 0 To pending.Accounts.Count - 1
                Dim acct As String = pending.Accounts(i).Substring(0, 50).Trim()
                If Not accounts.Any(Function(r) r("AcctClass") = acct AndAlso r("Status") = "A") Then
                    Return Reply(req, "04", "Line " & (i + 1) & ": account class " & acct & " is not valid in district " & dist & " year " & yr)
                End If
            Next
            Dim stamp As Date = Date.Now
            Dim row As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                {"Type", "APY"}, {"Hand", "Y"}, {"DiNo", dist}, {"YrNo", yr}, {"No", w.No}, {"DatePaid", DateText(w.DatePaid)},
                {"Status", "O"}, {"Flag", ""}, {"DateStamp", ""}, {"Desc", Trim(w.Desc)}, {"VeNo", w.VeNo}, {"Ssn", ""},
                {"Name", Trim(w.Name)}, {"Amount", pending.Accounts.Sum(Function(a) Amount(a.Substring(50, 13))).ToString("0.00", CultureInfo.InvariantCulture)},
                {"ReissueNo", ""}, {"RefType", ""}, {"RefNo", ""}, {"RefDi", ""}, {"RefYr", ""}, {"PeriodEnd", ""},
                {"CancelPending", ""}, {"ReissuePending", ""}, {"ProcessDate", DateText(stamp)}, {"ProcessId", Left(conn.UserName, 4)},
                {"ProcessTime", stamp.ToString("HHmmssff")}, {"AuditDate", DateText(stamp)}, {"AuditId", Left(conn.UserName, 4)},
                {"AuditTime", stamp.ToString("HHmmssff")}, {"EffYear", ""}, {"EffQtr", ""}}
            DataStore.Table("warrants").Add(row)
            Dim addr As New Dictionary(Of String, String)(pending.Address, StringComparer.OrdinalIgnoreCase)
            addr("DiNo") = dist
            addr("YrNo") = yr
            addr("No") = w.No
            DataStore.Table("warrantaddr").Add(addr)
            For i As Integer = 0 To pending.Accounts.Count - 1
                Dim a As String = pending.Accounts(i)
                DataStore.Table("apyaccounts").Add(New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
                    {"DiNo", dist}, {"YrNo", yr}, {"No", w.No}, {"Seq", (i + 1).ToString()}, {"RefType", ""}, {"RefNo", ""},
                    {"Acctclass", a.Substring(0, 50).Trim()}, {"Amount", Amount(a.Substring(50, 13)).ToString("0.00", CultureInfo.InvariantCulture)},
                    {"InvNo", a.Substring(79, 30).Trim()}, {"DatePaid", DateText(w.DatePaid)}, {"LiabFlag", a.Substring(63, 1)},
                    {"UtFlag", a.Substring(65, 1)}, {"Aa1099Flag", a.Substring(64, 1)}})
            Next
        End SyncLock
        Return Reply(req, "03", "Hand warrant " & w.No & " added")
    End Function

    ''' <summary>
    ''' F4: data warrant n8 + dist n3 + year a4. Marks the hand warrant (APY or PAY) deleted: status
    ''' D, description DELETED, action date today; 04 when it is not stored or already deleted.
    ''' </summary>
    <Request("GLD", "WARR", "03", "04")>
    Public Function Delete(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(15)
        Dim no As String = data.Substring(0, 8)
        Dim dist As String = Xds.Dist2(data.Substring(8, 3))
        Dim yr As String = Xds.Yr2(data.Substring(11, 4))
        SyncLock DataStore.Lock
            Dim rows = DataStore.Table("warrants").Where(Function(r) r("Hand") = "Y" AndAlso r("No") = no AndAlso r("DiNo") = dist AndAlso r("YrNo") = yr).ToList()
            If rows.Count = 0 Then Return {Reply(req, "04", "Hand warrant " & no & " not found in district " & dist & " year " & yr)}
            If rows.All(Function(r) r("Status") = "D") Then Return {Reply(req, "04", "Hand warrant " & no & " is already deleted")}
            For Each row In rows
                row("Status") = "D"
                row("Desc") = "DELETED"
                row("DateStamp") = DateText(Date.Today)
            Next
        End SyncLock
        Return {Reply(req, "03", "Warrant successfully deleted")}
    End Function

    ''' <summary>
    ''' F25: data dist n2 + program name (WARAPH, WARPYH, PXENCM ...) → 03 with the PROGRAM_OPTION
    ''' record, 04 without a record when the district has no such option.
    ''' </summary>
    <Request("GLD", "GLD", "09", "04")>
    Public Function ProgramOption(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(8)
        Dim dist As String = Xds.Dist2(data.Substring(0, 2))
        Dim program As String = data.Substring(2).Trim()
        SyncLock DataStore.Lock
            Dim row = DataStore.Table("programoptions").FirstOrDefault(Function(r) r("DiNo") = dist AndAlso r("ProgramName") = program)
            If row Is Nothing Then Return {Reply(req, "04", "No " & program & " option for district " & dist)}
            Return {Reply(req, "03", "", New GLDSYS.PROGRAM_OPTION With {.DiNo = dist, .ProgramName = program, .Data = row("Data")}.AsString(conn.ServerDataType))}
        End SyncLock
    End Function

    ''' <summary>
    ''' F17: data dist n2 + year n2 + pseudo code a12 → 00 with the request padded to 24 followed by
    ''' the account class; 04 when the pseudo code is not stored.
    ''' </summary>
    <Request("GLD", "GLD", "18", "03")>
    Public Function PseudoCode(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(16)
        Dim code As String = data.Substring(4, 12).Trim()
        SyncLock DataStore.Lock
            Dim row = DataStore.Table("pseudocodes").FirstOrDefault(Function(r) r("DiNo") = Xds.Dist2(data.Substring(0, 2)) AndAlso
                                                                            r("YrNo") = data.Substring(2, 2) AndAlso
                                                                            String.Equals(r("PseudoCode"), code, StringComparison.OrdinalIgnoreCase))
            If row Is Nothing Then Return {Reply(req, "04", "Pseudo code " & code & " not found")}
            Return {Reply(req, "00", data.Substring(0, 16).PadRight(24) & row("AcctClass"))}
        End SyncLock
    End Function

    ''' <summary>Date → yyyyMMdd ("" for the empty date).</summary>
    Friend Function DateText(d As Date) As String
        If d.Year <= 1900 Then Return ""
        Return d.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>A zero-filled amount as the client sends it, e.g. "0000000125.50" or "0000000-40.00".</summary>
    Private Function Amount(text As String) As Decimal
        Dim negative As Boolean = text.Contains("-")
        Dim value As Decimal = Decimal.Parse(text.Replace("-", "").Trim(), CultureInfo.InvariantCulture)
        Return If(negative, -value, value)
    End Function

End Module
