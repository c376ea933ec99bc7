' Stand-in for the finance server's payroll (PAY) warrant requests: cancel (PROTOCOL.md F2 GLD/WARR
' 04/02), account lines (F6 GLD/WARR 04/01) and the search by SSN / employee id (F8 GLD/WARR 10/07),
' answered from the shared warrants table (Type PAY) and data/payaccounts*.txt.
Imports System.Globalization
Imports TELTANORSystem.Databases

''' <summary>
''' PAY warrants live in the shared warrants table (rows of Type PAY, seeded in warrants.pay.txt);
''' their account lines in payaccounts (DiNo|YrNo|No|Seq|Acctclass|Amount|LiabFlag|DatePaid|
''' ActualDatePaid|DateUsed). A cancel changes the row in memory, so a later search shows it.
''' </summary>
Public Module PayWarrants

    ''' <summary>
    ''' F2: data dist n3 + warrant FY4 + no n8 + cancel date D8 + description a30 + cancel FY4 +
    ''' effective year a4 + quarter a1 + logon dist n3 + logon FY4 + cancel flag a1. Cancels an
    ''' outstanding or stopped PAY warrant (status C, date stamp, description, effective year and
    ''' quarter): 03 with the confirmation and the payroll reversal as a record, else 04 with the reason.
    ''' </summary>
    <Request("GLD", "WARR", "04", "02")>
    Public Function CancelPayWarrant(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(70)
        Dim dist As String = Xds.Dist2(data.Substring(0, 3))
        Dim fy As String = Xds.Yr2(data.Substring(3, 4))
        Dim no As String = data.Substring(7, 8)
        Dim cancelDate As String = data.Substring(15, 8).Trim()
        Dim desc As String = data.Substring(23, 30).Trim()
        Dim effYear As String = data.Substring(57, 4).Trim()
        Dim effQtr As String = data.Substring(61, 1).Trim()
        If cancelDate = "" OrElse desc = "" Then Return {Reply(req, "04", "Cancel date and reason are required")}
        If "1234".IndexOf(effQtr) < 0 OrElse effQtr = "" Then Return {Reply(req, "04", "Effective quarter must be 1 to 4")}
        SyncLock DataStore.Lock
            Dim row = DataStore.Table("warrants").FirstOrDefault(Function(r) r("Type") = "PAY" AndAlso r("DiNo") = dist AndAlso r("YrNo") = fy AndAlso r("No") = no)
            If row Is Nothing Then Return {Reply(req, "04", "Payroll warrant " & no & " not found in district " & dist & " FY " & fy)}
            If row("Status") = "C" Then Return {Reply(req, "04", "Warrant " & no & " is already cancelled")}
            If row("Status") <> "O" AndAlso row("Status") <> "S" Then
                Return {Reply(req, "04", "Warrant " & no & " has status " & row("Status") & "; only outstanding or stopped warrants can be cancelled")}
            End If
            If cancelDate < row("DatePaid") Then Return {Reply(req, "04", "Cancel date is before the date paid")}
            row("Status") = "C"
            row("DateStamp") = cancelDate
            row("Desc") = desc
            row("EffYear") = effYear
            row("EffQtr") = effQtr
            row("AuditDate") = Date.Today.ToString("yyyyMMdd")
            row("AuditId") = Left(If(conn.UserName, ""), 4)
            Return {Reply(req, "03", "Warrant " & no & " cancelled",
                          "Payroll reversal of " & row("Amount") & " for " & Trim(row("Name")) & " posted to " & effYear & " quarter " & effQtr)}
        End SyncLock
    End Function

    ''' <summary>F6: data dist n3 + FY4 + no n8 (+ rfu); 03 with the PAY_ACCOUNTS lines in Seq order, 04 when there are none.</summary>
    <Request("GLD", "WARR", "04", "01")>
    Public Function PayAccounts(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(15)
        Dim dist As String = Xds.Dist2(data.Substring(0, 3))
        Dim fy As String = Xds.Yr2(data.Substring(3, 4))
        Dim no As String = data.Substring(7, 8)
        Dim records As New List(Of String)
        SyncLock DataStore.Lock
            For Each r In DataStore.Table("payaccounts").Where(Function(x) x("DiNo") = dist AndAlso x("YrNo") = fy AndAlso x("No") = no).OrderBy(Function(x) CInt(x("Seq")))
                Dim line As New GLDSYS.PAY_ACCOUNTS With {.Acctclass = r("Acctclass"), .Amount = Money(r("Amount")), .LiabFlag = r("LiabFlag"),
                                                           .DatePaid = ToDate(r("DatePaid")), .ActualDatePaid = ToDate(r("ActualDatePaid")), .DateUsed = ToDate(r("DateUsed"))}
                records.Add(line.AsString(conn.ServerDataType))
            Next
        End SyncLock
        If records.Count = 0 Then Return {Reply(req, "04", "No account lines for warrant " & no)}
        Return {Reply(req, "03", "", records)}
    End Function

    ''' <summary>
    ''' F8: F7's data (type a3, dist n3, FY4, from n8, to n8, paid from D8, paid to D8, status a1) +
    ''' SSN a9 or employee id n6 (resolved to the SSN through the employees table) + hand flag a1.
    ''' 03 with records WARRANT + period end D8 + cancel pending + reissue pending ("Y"/" "), 04 none.
    ''' </summary>
    <Request("GLD", "WARR", "10", "07")>
    Public Function SearchBySsn(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(53)
        Dim dist As String = data.Substring(3, 3)
        Dim fy As String = data.Substring(6, 4)
        Dim numFrom As String = data.Substring(10, 8).Trim()
        Dim numTo As String = data.Substring(18, 8).Trim()
        Dim dateFrom As String = data.Substring(26, 8).Trim()
        Dim dateTo As String = data.Substring(34, 8).Trim()
        Dim status As String = data.Substring(42, 1)
        Dim key As String = data.Substring(43, 9).Trim()
        Dim hand As String = data.Substring(52, 1)
        If dist.Trim() = "" Then Return {Reply(req, "04", "A district is required")}
        dist = Xds.Dist2(dist)
        If numTo = "" Then numTo = numFrom
        If dateTo = "" Then dateTo = dateFrom
        Dim records As New List(Of String)
        SyncLock DataStore.Lock
            Dim ssn As String = key
            If key.Length <= 6 Then
                Dim emp = DataStore.Table("employees").FirstOrDefault(Function(e) e("DiNo") = dist AndAlso e("EmpNo") = key.PadLeft(6, "0"c))
                If emp Is Nothing Then Return {Reply(req, "04", "Employee ID " & key & " not found in district " & dist)}
                ssn = emp("Ssn")
            End If
            For Each r In DataStore.Table("warrants")
                If r("Type") <> "PAY" OrElse r("DiNo") <> dist OrElse r("Ssn") <> ssn Then Continue For
                If fy.Trim() <> "" AndAlso r("YrNo") <> Xds.Yr2(fy) Then Continue For
                If hand = "Y" AndAlso r("Hand") <> "Y" Then Continue For
                If numFrom <> "" AndAlso (r("No") < numFrom.PadLeft(8, "0"c) OrElse r("No") > numTo.PadLeft(8, "0"c)) Then Continue For
                If dateFrom <> "" AndAlso (r("DatePaid") < dateFrom OrElse r("DatePaid") > dateTo) Then Continue For
                If status <> "A" AndAlso status.Trim() <> "" AndAlso r("Status") <> status Then Continue For
                records.Add(WarrantOf(r).AsString(conn.ServerDataType) & If(r("PeriodEnd") = "", Space(8), r("PeriodEnd")) &
                            If(r("CancelPending") = "Y", "Y", " ") & If(r("ReissuePending") = "Y", "Y", " "))
            Next
        End SyncLock
        If records.Count = 0 Then Return {Reply(req, "04", "No warrant records found")}
        Return {Reply(req, "03", "", records)}
    End Function

    ''' <summary>"125.50" → 125.5 (blank → 0).</summary>
    Private Function Money(text As String) As Double
        If Trim(text) = "" Then Return 0
        Return Double.Parse(text, CultureInfo.InvariantCulture)
    End Function

End Module
