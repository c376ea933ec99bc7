' Stand-in for the finance server's payroll hand-warrant requests (PROTOCOL.md F13 GLD/WARR 10/06
' warrant exists, F14 05/06 WARPYH set-up, F15/F16 05/02 calculate / add, F31 10/08 validate a pay
' account line), over the shared warrants and payaccounts tables and data/initwarr.txt, taxrates.txt,
' paytypes.txt.
Imports System.Globalization
Imports TELTANORSystem.Databases

''' <summary>
''' The 05/02 calculation computes the 42 amounts from the lines, voluntary deductions and key of the
''' last calculation of the connection (kept there for the add): gross = rate x units x the pay type's
''' factor; Section 125 deductions (subjectivity 1, 2, 3) and, when retirement is calculated, the STRS
''' deduction reduce the taxable grosses; flat rates of taxrates.txt give the taxes; net = gross - taxes
''' - retirement - all employee deduction amounts.
''' </summary>
Public Module PayHandWarrants

    Private Const LINE_SIZE As Integer = 125
    Private Const VOLDED_SIZE As Integer = 23
    Private Const AMOUNT_COUNT As Integer = 42

    ' Positions of some of the 42 amounts in the 05/02 reply.
    Private Const A_TOTAL As Integer = 0, A_EXEMPT As Integer = 2, A_REGULAR As Integer = 3, A_FEDERAL As Integer = 4, A_TSA As Integer = 6,
        A_STRS_TS As Integer = 8, A_TAX As Integer = 10, A_OASDI As Integer = 11, A_MEDI As Integer = 12, A_SDI As Integer = 13,
        A_FEDTAX As Integer = 14, A_STATETAX As Integer = 15, A_OASDI2 As Integer = 17, A_MEDICARE2 As Integer = 18, A_SDI2 As Integer = 19,
        A_STRS As Integer = 22, A_MISC As Integer = 23, A_NET As Integer = 25, A_ER_STRS As Integer = 27, A_ER_OASDI As Integer = 35,
        A_ER_MEDI As Integer = 36, A_STRS_GROSS As Integer = 40

    ''' <summary>One account line of a calculation: account class, gross and the other fields as sent.</summary>
    Private Class PayLine
        Public AcctClass As String
        Public Gross As Decimal
        Public RetBase As Decimal
        Public StaDed As String
    End Class

    ''' <summary>What the last calculation of a connection was made from.</summary>
    Private Class Calculation
        Public DiNo As String
        Public Ssn As String
        Public Lines As List(Of PayLine)
    End Class

    ''' <summary>F13: data dist n3 + FY4 + warrant n8; 03 when any warrant has that number, else 04.</summary>
    <Request("GLD", "WARR", "10", "06")>
    Public Function WarrantExists(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(15)
        If FindWarrant(Xds.Dist2(data.Substring(0, 3)), Xds.Yr2(data.Substring(3, 4)), data.Substring(7, 8)) Is Nothing Then
            Return {Reply(req, "04", "Warrant not found")}
        End If
        Return {Reply(req, "03", "Warrant exists")}
    End Function

    ''' <summary>F14: data dist n3 + FY4; 03 with the 103-character set-up record, 04 with the reason.</summary>
    <Request("GLD", "WARR", "05", "06")>
    Public Function InitializeWarpyh(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(7)
        Dim dist As String = Xds.Dist2(data.Substring(0, 3))
        Dim fy As String = Xds.Yr2(data.Substring(3, 4))
        Dim row = InitRow(dist, fy)
        If row Is Nothing Then Return {Reply(req, "04", "Payroll hand warrants are not set up for district " & dist & " fiscal year " & fy)}
        Dim rec As String = String.Concat({"Cat1", "Cat2", "Cat3", "Cat4", "Cat5"}.Select(Function(c) HrTables.Fixed(row(c), 10))) &
                            String.Concat({"Rfu1", "Rfu2", "Rfu3"}.Select(Function(c) HrTables.Fixed(row(c), 14))) &
                            HrTables.Fixed(row("R1"), 4) & HrTables.Fixed(row("R2"), 4) & HrTables.Fixed(row("Cpirfmt"), 2) & HrTables.Fixed(row("NewCaRet"), 1)
        Return {Reply(req, "03", "", rec)}
    End Function

    ''' <summary>
    ''' F15/F16, told apart by the status: 02 account lines, 03 voluntary deductions (kept, no
    ''' answer), 04 key dist n3 + retirement flag + period end + SSN → 03 with the 42 amounts; 01 the
    ''' WARRANT (kept, no answer), 05 the 42 amounts + retirement info → the warrant is added with the
    ''' lines of the last calculation (03), or 04 with the reason.
    ''' </summary>
    <Request("GLD", "WARR", "05", "02")>
    Public Function UpdateWarpyh(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "")
        Select Case req.Status
            Case "02"
                conn.State("WARPYH.Lines") = Cut(data, LINE_SIZE)
                conn.State("WARPYH.VolDeds") = New List(Of String)
                Return New ServerReply() {}
            Case "03"
                conn.State("WARPYH.VolDeds") = Cut(data, VOLDED_SIZE)
                Return New ServerReply() {}
            Case "04"
                Return {Calculate(req, conn, data.PadRight(21))}
            Case "01"
                conn.State("WARPYH.Warrant") = New GLDSYS.WARRANT(data)
                Return New ServerReply() {}
            Case "05"
                Return {AddWarrant(req, conn, data.PadRight(AMOUNT_COUNT * 13 + 53))}
        End Select
        Return {Reply(req, "04", "Unknown step " & req.Status)}
    End Function

    ''' <summary>
    ''' F31: data account class a50 + rate a11 + rate type + units a6 + pay type a4 + stat-ded a6 +
    ''' pay schedule a6 + retirement base a13 + AC/PC/CC + report year/month + SSN a9 + create-retirement
    ''' flag; 03 when the account class, pay type, stat-ded and schedule are known, else 04 with the reason.
    ''' </summary>
    <Request("GLD", "WARR", "10", "08")>
    Public Function ValidatePayAccount(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(117)
        Dim acct As String = data.Substring(0, 50).Trim()
        Dim payType As String = data.Substring(68, 4).Trim()
        Dim staDed As String = data.Substring(72, 6).Trim()
        Dim sched As String = data.Substring(78, 6).Trim()
        Dim rptMo As String = data.Substring(105, 2).Trim()
        Dim createRet As String = data.Substring(116, 1)
        SyncLock DataStore.Lock
            If Not DataStore.Table("acctclasses").Any(Function(r) r("AcctClass") = acct AndAlso r("Status") = "A") Then
                Return {Reply(req, "04", "Account class " & acct & " is not an active account")}
            End If
            If payType <> "" AndAlso Not DataStore.Table("paytypes").Any(Function(r) r("Code") = payType) Then
                Return {Reply(req, "04", "Pay type " & payType & " is not on file")}
            End If
            If staDed <> "" AndAlso Not DataStore.Table("statdedprofiles").Any(Function(r) r("Code") = staDed) Then
                Return {Reply(req, "04", "Stat-ded profile " & staDed & " is not on file")}
            End If
            If sched <> "" AndAlso Not DataStore.Table("payschedcodes").Any(Function(r) r("Code") = sched) AndAlso
                    Not DataStore.Table("payschedules").Any(Function(r) r("Class") = sched) Then
                Return {Reply(req, "04", "Pay schedule " & sched & " is not on file")}
            End If
        End SyncLock
        If createRet = "Y" AndAlso (Not IsNumeric(rptMo) OrElse CInt(rptMo) < 1 OrElse CInt(rptMo) > 13) Then
            Return {Reply(req, "04", "Retirement records need a report month from 01 to 13")}
        End If
        Return {Reply(req, "03", "")}
    End Function

    ''' <summary>Computes the 42 amounts and keeps what they were made from as the connection's last calculation.</summary>
    Private Function Calculate(req As ServerRequest, conn As Connection, key As String) As ServerReply
        Dim dist As String = Xds.Dist2(key.Substring(0, 3))
        Dim retCalc As Boolean = key.Substring(3, 1) = "Y"
        Dim periodEnd As String = key.Substring(4, 8)
        Dim ssn As String = key.Substring(12, 9).Trim()
        Dim fy As String = FiscalYearOf(periodEnd)
        conn.State.Remove("WARPYH.Calc")
        Dim sentLines As List(Of String) = If(TryCast(GetState(conn, "WARPYH.Lines"), List(Of String)), New List(Of String))
        Dim volDeds As List(Of String) = If(TryCast(GetState(conn, "WARPYH.VolDeds"), List(Of String)), New List(Of String))
        If sentLines.Count = 0 Then Return Reply(req, "04", "At least one account line is needed")

        Dim rates As New Dictionary(Of String, Decimal)(StringComparer.OrdinalIgnoreCase)
        Dim lines As New List(Of PayLine)
        SyncLock DataStore.Lock
            If Not DataStore.Table("employees").Any(Function(r) r("DiNo") = dist AndAlso r("Ssn") = ssn) Then
                Return Reply(req, "04", "No such employee")
            End If
            For Each r In DataStore.Table("taxrates").Where(Function(x) x("YrNo") = fy)
                rates(r("Tax")) = Dec(r("Rate"))
            Next
            If rates.Count = 0 Then Return Reply(req, "04", "No tax rates for fiscal year " & fy)
            For Each s As String In sentLines
                Dim payType As String = s.Substring(68, 4).Trim()
                Dim typeRow = DataStore.Table("paytypes").FirstOrDefault(Function(x) x("DiNo") = dist AndAlso x("YrNo") = fy AndAlso x("Code") = payType)
                Dim factor As Decimal = If(typeRow Is Nothing, 1D, Dec(typeRow("Factor")))
                lines.Add(New PayLine With {.AcctClass = s.Substring(0, 50).Trim(), .StaDed = s.Substring(72, 6).Trim(), .RetBase = Dec(s.Substring(85, 13)),
                                            .Gross = Math.Round(Dec(s.Substring(50, 11)) * Dec(s.Substring(62, 6)) * factor, 2, MidpointRounding.ToEven)})
            Next
        End SyncLock
        For Each line As PayLine In lines
            If Not rates.ContainsKey("STATE." & line.StaDed) Then Return Reply(req, "04", "No state tax rate for stat-ded """ & line.StaDed & """ in fiscal year " & fy)
        Next

        ' Employee deduction amounts by subjectivity (0 = after tax; 1, 2, 3 = Section 125).
        Dim ee(3) As Decimal
        For Each v As String In volDeds
            Dim subj As Integer = CInt(Val(v.Substring(22, 1)))
            ee(If(subj >= 0 AndAlso subj <= 3, subj, 0)) += Dec(v.Substring(4, 9))
        Next

        Dim a(AMOUNT_COUNT - 1) As Decimal
        Dim total As Decimal = lines.Sum(Function(l) l.Gross)
        a(A_TOTAL) = total
        a(A_REGULAR) = total
        If retCalc Then
            a(A_STRS_GROSS) = lines.Sum(Function(l) If(l.RetBase <> 0, l.RetBase, l.Gross))
            a(A_STRS) = Money(a(A_STRS_GROSS) * Rate(rates, "STRS"))
            a(A_ER_STRS) = Money(a(A_STRS_GROSS) * Rate(rates, "STRS.ER"))
            a(A_STRS_TS) = a(A_STRS)
        End If
        a(A_TSA) = ee(1) + ee(2) + ee(3)
        a(A_TAX) = total - a(A_TSA) - a(A_STRS_TS)
        a(A_FEDERAL) = a(A_TAX)
        a(A_OASDI) = total - ee(1) - ee(3)
        a(A_MEDI) = a(A_OASDI)
        a(A_SDI) = a(A_OASDI)
        a(A_FEDTAX) = Money(a(A_TAX) * Rate(rates, "FEDERAL"))
        ' State tax: each line's share of the state-taxable gross (less subjectivity 1 and 2 and the STRS deduction) at its stat-ded's rate.
        Dim stateTaxable As Decimal = total - ee(1) - ee(2) - a(A_STRS_TS)
        If total <> 0 Then a(A_STATETAX) = Money(lines.Sum(Function(l) l.Gross / total * stateTaxable * Rate(rates, "STATE." & l.StaDed)))
        a(A_OASDI2) = Money(a(A_OASDI) * Rate(rates, "OASDI"))
        a(A_MEDICARE2) = Money(a(A_MEDI) * Rate(rates, "MEDICARE"))
        a(A_SDI2) = Money(a(A_SDI) * Rate(rates, "SDI"))
        a(A_ER_OASDI) = Money(a(A_OASDI) * Rate(rates, "OASDI.ER"))
        a(A_ER_MEDI) = Money(a(A_MEDI) * Rate(rates, "MEDICARE.ER"))
        a(A_MISC) = ee.Sum()
        a(A_NET) = total - a(A_FEDTAX) - a(A_STATETAX) - a(A_OASDI2) - a(A_MEDICARE2) - a(A_SDI2) - a(A_STRS) - a(A_MISC)

        conn.State("WARPYH.Calc") = New Calculation With {.DiNo = dist, .Ssn = ssn, .Lines = lines}
        Return Reply(req, "03", "", String.Concat(a.Select(Function(x) x.ToString("0.00", CultureInfo.InvariantCulture).PadLeft(13))))
    End Function

    ''' <summary>
    ''' Adds the PAY hand warrant kept from step 01 with the amounts and retirement info of step 05:
    ''' amount = net pay; account lines = the gross of each line of the last calculation, then the
    ''' withheld total on the district's liability account (negative), so they add up to the amount.
    ''' </summary>
    Private Function AddWarrant(req As ServerRequest, conn As Connection, data As String) As ServerReply
        Dim w As GLDSYS.WARRANT = TryCast(GetState(conn, "WARPYH.Warrant"), GLDSYS.WARRANT)
        Dim calc As Calculation = TryCast(GetState(conn, "WARPYH.Calc"), Calculation)
        If w Is Nothing Then Return Reply(req, "04", "No warrant was sent")
        If calc Is Nothing Then Return Reply(req, "04", "Calculate the pay amounts before adding the warrant")
        Dim dist As String = Xds.Dist2(w.DiNo)
        Dim fy As String = Xds.Yr2(w.YrNo)
        Dim ssn As String = Right(Trim(w.Ssn), 9)
        If dist <> calc.DiNo OrElse ssn <> calc.Ssn Then Return Reply(req, "04", "The district or employee changed since the last calculation. Recalculate the pay amounts.")
        If Not IsNumeric(w.No) OrElse CLng(w.No) = 0 Then Return Reply(req, "04", "A warrant number is needed")
        Dim amounts As String = data.Substring(0, AMOUNT_COUNT * 13)
        Dim ret As String = data.Substring(AMOUNT_COUNT * 13)
        Dim total As Decimal = Dec(amounts.Substring(A_TOTAL * 13, 13))
        Dim net As Decimal = Dec(amounts.Substring(A_NET * 13, 13))
        Dim stamp As Date = Date.Now
        SyncLock DataStore.Lock
            If FindWarrant(dist, fy, w.No) IsNot Nothing Then Return Reply(req, "04", "Warrant " & w.No & " already exists")
            Dim init = InitRow(dist, fy)
            If init Is Nothing Then Return Reply(req, "04", "Payroll hand warrants are not set up for district " & dist & " fiscal year " & fy)
            Dim paid As String = DateText(w.DatePaid)
            DataStore.Table("warrants").Add(Row("Type", "PAY", "Hand", "Y", "DiNo", dist, "YrNo", fy, "No", w.No, "DatePaid", paid, "Status", "O",
                "Flag", "", "DateStamp", "", "Desc", Trim(w.Desc), "VeNo", "000000", "Ssn", ssn, "Name", Trim(w.Name), "Amount", net.ToString("0.00", CultureInfo.InvariantCulture),
                "ReissueNo", "00000000", "RefType", "", "RefNo", "000000", "RefDi", "00", "RefYr", "", "PeriodEnd", ret.Substring(9, 8).Trim(),
                "CancelPending", "", "ReissuePending", "", "ProcessDate", DateText(stamp), "ProcessId", HrTables.Fixed(conn.UserName, 4).Trim(),
                "ProcessTime", stamp.ToString("HHmmss00"), "AuditDate", "", "AuditId", "", "AuditTime", "", "EffYear", ret.Substring(17, 2).Trim(), "EffQtr", ret.Substring(19, 1).Trim()))
            Dim seq As Integer = 0
            Dim accounts = DataStore.Table("payaccounts")
            For Each line As PayLine In calc.Lines
                seq += 1
                accounts.Add(AccountRow(dist, fy, w.No, seq, line.AcctClass, line.Gross, "N", paid))
            Next
            If total - net <> 0 Then accounts.Add(AccountRow(dist, fy, w.No, seq + 1, init("LiabAcct"), net - total, "Y", paid))
        End SyncLock
        conn.State.Remove("WARPYH.Calc")
        conn.State.Remove("WARPYH.Warrant")
        Return Reply(req, "03", "Warrant " & w.No & " added")
    End Function

    Private Function AccountRow(dist As String, fy As String, no As String, seq As Integer, acct As String, amount As Decimal, liab As String, paid As String) As Dictionary(Of String, String)
        Return Row("DiNo", dist, "YrNo", fy, "No", no, "Seq", seq.ToString(), "Acctclass", acct, "Amount", amount.ToString("0.00", CultureInfo.InvariantCulture),
                   "LiabFlag", liab, "DatePaid", paid, "ActualDatePaid", "", "DateUsed", "")
    End Function

    Private Function Row(ParamArray pairs As String()) As Dictionary(Of String, String)
        Dim r As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            r(pairs(i)) = pairs(i + 1)
        Next
        Return r
    End Function

    Private Function FindWarrant(dist As String, fy As String, no As String) As Dictionary(Of String, String)
        Dim n As String = Trim(no).PadLeft(8, "0"c)
        SyncLock DataStore.Lock
            Return DataStore.Table("warrants").FirstOrDefault(Function(r) r("DiNo") = dist AndAlso r("YrNo") = fy AndAlso r("No") = n)
        End SyncLock
    End Function

    Private Function InitRow(dist As String, fy As String) As Dictionary(Of String, String)
        SyncLock DataStore.Lock
            Return DataStore.Table("initwarr").FirstOrDefault(Function(r) r("DiNo") = dist AndAlso r("YrNo") = fy)
        End SyncLock
    End Function

    ''' <summary>Fiscal year (2 digits) of a CCYYMMDD date from fiscal.txt; July-June when the date is not there.</summary>
    Private Function FiscalYearOf(day As String) As String
        SyncLock DataStore.Lock
            Dim row = DataStore.Table("fiscal").FirstOrDefault(Function(r) r("Start") <= day AndAlso day <= r("End"))
            If row IsNot Nothing Then Return row("YrNo")
        End SyncLock
        If Not IsNumeric(day) OrElse day.Length <> 8 Then Return ""
        Dim y As Integer = CInt(day.Substring(0, 4)) + If(CInt(day.Substring(4, 2)) >= 7, 1, 0)
        Return (y Mod 100).ToString("00")
    End Function

    Private Function GetState(conn As Connection, key As String) As Object
        Dim value As Object = Nothing
        conn.State.TryGetValue(key, value)
        Return value
    End Function

    ''' <summary>data cut into records of size characters.</summary>
    Private Function Cut(data As String, size As Integer) As List(Of String)
        Dim records As New List(Of String)
        For pos As Integer = 0 To data.Length - size Step size
            records.Add(data.Substring(pos, size))
        Next
        Return records
    End Function

    Private Function Dec(text As String) As Decimal
        Dim value As Decimal
        Decimal.TryParse(Trim(text), NumberStyles.Number, CultureInfo.InvariantCulture, value)
        Return value
    End Function

    Private Function Money(value As Decimal) As Decimal
        Return Math.Round(value, 2, MidpointRounding.AwayFromZero)
    End Function

    Private Function Rate(rates As Dictionary(Of String, Decimal), tax As String) As Decimal
        Dim value As Decimal
        rates.TryGetValue(tax, value)
        Return value
    End Function

End Module
