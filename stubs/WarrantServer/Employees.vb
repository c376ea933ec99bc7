' Stand-in for the HR server's employee requests: the master-file session setup (PROTOCOL.md H1
' HRE/HRMFMN2 02/01, 03/01), the payroll master (H2 HRE/HRPPMN 04/30), PER_PAY by district and SSN or
' employee id (H3 HRE/HRSTT 10/02) and the employee search (H11 HRE/HRELSX 02/01), answered from
' data/employees*.txt and data/payrollmaster*.txt.
Imports System.Text
Imports TELTANORSystem.Databases

''' <summary>
''' employees: DiNo|Ssn|EmpNo|Kind|LastName|FirstName|MidInit|PrefName|HistLast|HistFirst|HistMid|
''' Street|City|State|ZipCode|AreaCode|PhoneNo|WorkAreaCode|WorkPhoneNo|WorkPhoneExt|BirthDate|Sex|
''' HireDate|EmpType|BuNo|WorkLocation|ReportCode|LeaveGroup|Terminated|TermDate|TermReason
''' (Kind E employee / A applicant, Terminated Y/N, dates yyyyMMdd). payrollmaster: DiNo|Ssn (an
''' employee without a row is not in payroll).
''' </summary>
Public Module Employees

    ''' <summary>H1: HR master-file session setup, both steps acknowledged.</summary>
    <Request("HRE", "HRMFMN2", "02", "01")>
    <Request("HRE", "HRMFMN2", "03", "01")>
    Public Function SetupSession(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Return {Reply(req, "03", "")}
    End Function

    ''' <summary>H2: data dist n2 + "0" + SSN a9; 03 with M_PAYROLL_MASTER, 04 when the employee has no payroll master.</summary>
    <Request("HRE", "HRPPMN", "04", "30")>
    Public Function PayrollMaster(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(12)
        Dim dist As String = Xds.Dist2(data.Substring(0, 2))
        Dim ssn As String = data.Substring(3, 9).Trim()
        SyncLock DataStore.Lock
            Dim row = DataStore.Table("payrollmaster").FirstOrDefault(Function(r) r("DiNo") = dist AndAlso r("Ssn") = ssn)
            If row Is Nothing Then Return {Reply(req, "04", "Employee not found in the payroll master")}
            Return {Reply(req, "03", "", New PERPAY.M_PAYROLL_MASTER With {.PpmSsn = CInt(row("Ssn"))}.AsString(conn.ServerDataType))}
        End SyncLock
    End Function

    ''' <summary>H3: data dist n3 + SSN a9 or employee id n6; 03 with PER_PAY, 04 when not found.</summary>
    <Request("HRE", "HRSTT", "10", "02")>
    Public Function GetPerPay(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(12)
        Dim dist As String = Xds.Dist2(data.Substring(0, 3))
        Dim key As String = data.Substring(3, 9).Trim()
        SyncLock DataStore.Lock
            Dim row = DataStore.Table("employees").FirstOrDefault(Function(r) r("DiNo") = dist AndAlso
                                                                      If(key.Length <= 6, r("EmpNo") = key.PadLeft(6, "0"c), r("Ssn") = key))
            If row Is Nothing Then Return {Reply(req, "04", "Employee not found")}
            Return {Reply(req, "03", "", BuildPerPay(row).AsString(conn.ServerDataType))}
        End SyncLock
    End Function

    ''' <summary>
    ''' H11 (simple search): "S" + district a2 + category a2 (ER, SS, NM, FN) + value a40 + term flag
    ''' (" " active only, "O" terminated only, "I" both) + coverage (A applicants, E employees, B
    ''' both) + FY a2. SSN values match position by position, "?" matching any digit; names match
    ''' from the start (NM also the name-history last name). 03 with 292-character EMP_DATA records.
    ''' </summary>
    <Request("HRE", "HRELSX", "02", "01")>
    Public Function SearchEmployees(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(49)
        Dim dist As String = Xds.Dist2(data.Substring(1, 2))
        Dim category As String = data.Substring(3, 2)
        Dim value As String = data.Substring(5, 40).Trim().ToUpperInvariant()
        Dim termFlag As String = data.Substring(45, 1)
        Dim coverage As String = data.Substring(46, 1)
        Dim records As New List(Of String)
        SyncLock DataStore.Lock
            For Each r In DataStore.Table("employees")
                If r("DiNo") <> dist Then Continue For
                Dim terminated As Boolean = r("Terminated") = "Y"
                If (termFlag = " " AndAlso terminated) OrElse (termFlag = "O" AndAlso Not terminated) Then Continue For
                If (coverage = "A" AndAlso r("Kind") <> "A") OrElse (coverage = "E" AndAlso r("Kind") <> "E") Then Continue For
                Dim hit As Boolean
                Select Case category
                    Case "SS" : hit = SsnMatches(r("Ssn"), value)
                    Case "ER" : hit = value <> "" AndAlso r("EmpNo") = value.PadLeft(6, "0"c)
                    Case "NM" : hit = r("LastName").ToUpperInvariant().StartsWith(value) OrElse (r("HistLast") <> "" AndAlso r("HistLast").ToUpperInvariant().StartsWith(value))
                    Case Else : hit = r("FirstName").ToUpperInvariant().StartsWith(value)
                End Select
                If hit Then records.Add(EmpData(r))
            Next
        End SyncLock
        If records.Count = 0 Then Return {Reply(req, "04", "No employees matching the search")}
        Return {Reply(req, "03", "", records)}
    End Function

    ''' <summary>The PER_PAY record of an employees row.</summary>
    Public Function BuildPerPay(r As Dictionary(Of String, String)) As PERPAY.PER_PAY
        Return New PERPAY.PER_PAY With {.DiSsn = r("DiNo"), .Ssn = CInt(r("Ssn")), .EmpNo = r("EmpNo"), .LastName = r("LastName"),
            .FirstName = r("FirstName"), .MidInit = r("MidInit"), .PrefName = r("PrefName"), .Street = r("Street"), .City = r("City"),
            .State = r("State"), .ZipCode = r("ZipCode"), .AreaCode = Number(r("AreaCode")), .PhoneNo = Number(r("PhoneNo")),
            .WorkAreaCode = Number(r("WorkAreaCode")), .WorkPhoneNo = Number(r("WorkPhoneNo")), .WorkPhoneExt = r("WorkPhoneExt"),
            .BirthDate = ToDate(r("BirthDate")), .Sex = r("Sex"), .HireDate = ToDate(r("HireDate")), .TermDate = ToDate(r("TermDate")),
            .TrNo = r("TermReason"), .OkToPay = If(r("Terminated") = "Y", "N", "Y"), .EmpType = r("EmpType"), .BuNo = r("BuNo")}
    End Function

    ''' <summary>The 292-character EMP_DATA search record of an employees row.</summary>
    Private Function EmpData(r As Dictionary(Of String, String)) As String
        Dim s As New StringBuilder()
        s.Append(r("DiNo").PadLeft(2, "0"c)).Append(" ").Append(r("Ssn").PadLeft(9, "0"c)).Append(r("EmpNo").PadLeft(6, "0"c))
        For Each col As String In {"LastName", "FirstName", "MidInit", "PrefName", "HistLast", "HistFirst", "HistMid"}
            s.Append(Fixed(r(col), 30))
        Next
        s.Append(Fixed(r("EmpType"), 2)).Append(If(r("Terminated") = "Y", "Y", "N")).Append(Fixed(r("TermDate"), 8)).Append(Fixed(r("TermReason"), 2))
        s.Append(Fixed(r("Sex"), 1)).Append(Fixed(r("WorkLocation"), 4)).Append(Fixed(r("WorkAreaCode"), 3)).Append(Fixed(r("WorkPhoneNo"), 7))
        s.Append(Fixed(r("WorkPhoneExt"), 4)).Append(" ").Append(Fixed(r("BuNo"), 2)).Append(Fixed(r("ReportCode"), 2)).Append(Fixed(r("LeaveGroup"), 2))
        Return Fixed(s.ToString(), 292)
    End Function

    ''' <summary>True when the 9 digits match value position by position ("?" = any digit; a shorter value matches the start).</summary>
    Private Function SsnMatches(ssn As String, value As String) As Boolean
        If value = "" Then Return False
        For i As Integer = 0 To Math.Min(value.Length, 9) - 1
            If value(i) <> "?"c AndAlso value(i) <> ssn(i) Then Return False
        Next
        Return True
    End Function

    Private Function Number(text As String) As Integer
        Return If(Trim(text) = "", 0, CInt(text))
    End Function

End Module
