' Stand-in for the HR server's code tables and employee look-up used by the payroll hand-warrant
' screen (PROTOCOL.md H4 pay schedules, H5 pay schedule codes, H6 pay codes, H7 voluntary deduction
' codes, H8 pay types, H9 pay locations, H10 the full-employee chain), answered from data/payschedules.txt,
' payschedcodes.txt, paycodes.txt, voldeds.txt, paytypes.txt, locations.txt and employees.txt.
Imports TELTANORSystem.Databases

Public Module HrTables

    ''' <summary>H4: data FY4 + schedule class a6 (blank = all); 03 with M_PAY_SCHEDULE records of that year.</summary>
    <Request("HRE", "HRMFMN2", "12", "21")>
    Public Function PaySchedules(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(10)
        Dim fy As String = Xds.Yr2(data.Substring(0, 4))
        Dim cls As String = data.Substring(4, 6).Trim()
        Return RowsReply(req, "payschedules", Function(x) x("YrNo") = fy AndAlso (cls = "" OrElse x("Class") = cls),
                         Function(r) New PERPAY.M_PAY_SCHEDULE With {.MpsDiNo = r("DiNo"), .MpsClass = r("Class"), .MpsPaySched = r("Name")}.AsString(conn.ServerDataType),
                         "No pay schedules")
    End Function

    ''' <summary>H5: data FY2; 03 with 48-character records FY a2 + code a6 + name a30 + rfu a10.</summary>
    <Request("HRE", "PCTSUB", "12", "05")>
    Public Function PayScheduleCodes(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim fy As String = Xds.Yr2(If(req.Message, ""))
        Return RowsReply(req, "payschedcodes", Function(x) x("YrNo") = fy,
                         Function(r) fy & Fixed(r("Code"), 6) & Fixed(r("Name"), 30) & Space(10),
                         "No pay schedule codes for fiscal year " & fy)
    End Function

    ''' <summary>H6: data FY; 03 with M_PAY_CODE records of that year.</summary>
    <Request("HRE", "HRPPMN", "12", "15")>
    Public Function PayCodes(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim records As List(Of String) = PayCodeRecords(Xds.Yr2(If(req.Message, "")), conn)
        If records.Count = 0 Then Return {Reply(req, "04", "No pay codes")}
        Return {Reply(req, "03", "", records)}
    End Function

    ''' <summary>H7: data district a2; 03 with 42-character records code n4 + name a30 + abbreviation a8.</summary>
    <Request("HRE", "HRPPMN", "12", "10")>
    Public Function VolDeds(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim dist As String = Xds.Dist2(If(req.Message, ""))
        Return RowsReply(req, "voldeds", Function(x) x("DiNo") = dist,
                         Function(r) r("Code").PadLeft(4, "0"c) & Fixed(r("Name"), 30) & Fixed(r("Abbr"), 8),
                         "No voluntary deductions")
    End Function

    ''' <summary>
    ''' H8: data "PT" + 2 spaces + district a2 + FY2 + 90 spaces; 03 with the pay codes of the year
    ''' (M_PAY_CODE), then the district's pay types as "D" + code a4 + name a30 + abbreviation a8 +
    ''' audit date CCYYMMDD + audit id a4, all cut to the width of a pay-type record.
    ''' </summary>
    <Request("HRE", "HRMFMN2", "04", "01")>
    Public Function PayTypes(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(8)
        Dim dist As String = Xds.Dist2(data.Substring(4, 2))
        Dim fy As String = data.Substring(6, 2)
        Dim types As New List(Of String)
        SyncLock DataStore.Lock
            For Each r In DataStore.Table("paytypes").Where(Function(x) x("DiNo") = dist AndAlso x("YrNo") = fy)
                types.Add("D" & Fixed(r("Code"), 4) & Fixed(r("Name"), 30) & Fixed(r("Abbr"), 8) & Fixed(r("AuditDate"), 8) & Fixed(r("AuditId"), 4))
            Next
        End SyncLock
        If types.Count = 0 Then Return {Reply(req, "04", "No pay types")}
        Dim records As List(Of String) = PayCodeRecords(fy, conn).Select(Function(c) Fixed(c, types(0).Length)).ToList()
        records.AddRange(types)
        Return {Reply(req, "03", "", records)}
    End Function

    ''' <summary>H9: data district n2 + location a4 (blank = all) + 2 spaces; 03 with LOCATION records.</summary>
    <Request("HRE", "HRMFMN2", "12", "14")>
    Public Function Locations(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(8)
        Dim dist As String = Xds.Dist2(data.Substring(0, 2))
        Dim loc As String = data.Substring(2, 4).Trim()
        Return RowsReply(req, "locations", Function(x) x("DiNo") = dist AndAlso (loc = "" OrElse x("No") = loc.PadLeft(4, "0"c)),
                         Function(r) New PERPAY.LOCATION With {.DiNo = r("DiNo"), .No = r("No"), .Name = r("Name")}.AsString(conn.ServerDataType),
                         "No pay locations")
    End Function

    ''' <summary>H10 step 1: data dist n2 + "0" + SSN n9; 03 with the employee's PER_PAY, 04 when not found.</summary>
    <Request("HRE", "HRPPMN", "04", "01")>
    Public Function EmployeePerPay(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim row = FindEmployee(req)
        If row Is Nothing Then Return {Reply(req, "04", "No such employee")}
        Return {Reply(req, "03", "", Employees.BuildPerPay(row).AsString(conn.ServerDataType))}
    End Function

    ''' <summary>H10 step 3: the personnel extension (residential address = the mail address).</summary>
    <Request("HRE", "HRPPMN", "04", "03")>
    Public Function EmployeePpEx(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim row = FindEmployee(req)
        If row Is Nothing Then Return {Reply(req, "04", "No such employee")}
        Dim ppEx As New PERPAY.M_EMP_PP_EX With {.Street = row("Street"), .City = row("City"), .State = row("State"), .ZipCode = row("ZipCode"), .CitCountry = "USA"}
        Return {Reply(req, "03", "", ppEx.AsString(conn.ServerDataType))}
    End Function

    ''' <summary>H10 step 4: emergency data (no immunizations stored).</summary>
    <Request("HRE", "HRPPMN", "04", "04")>
    Public Function EmployeeEmerData(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim row = FindEmployee(req)
        If row Is Nothing Then Return {Reply(req, "04", "No such employee")}
        Return {Reply(req, "03", "", New PERPAY.M_EMP_EMER_DATA With {.Ssn = CInt(row("Ssn"))}.AsString(conn.ServerDataType))}
    End Function

    ''' <summary>H10 step 5: the number of name-history rows, n4 (1 when the employee has a former name).</summary>
    <Request("HRE", "HRPPMN", "12", "01")>
    Public Function EmployeeNameHistoryCount(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim row = FindEmployee(req)
        If row Is Nothing Then Return {Reply(req, "04", "No such employee")}
        Return {Reply(req, "03", "", If(row("HistLast").Trim() = "", "0000", "0001"))}
    End Function

    ''' <summary>The employees row of the H10 key dist n2 + "0" + SSN n9, or Nothing.</summary>
    Private Function FindEmployee(req As ServerRequest) As Dictionary(Of String, String)
        Dim data As String = If(req.Message, "").PadRight(12)
        Dim dist As String = Xds.Dist2(data.Substring(0, 2))
        Dim ssn As String = data.Substring(3, 9).Trim()
        SyncLock DataStore.Lock
            Return DataStore.Table("employees").FirstOrDefault(Function(r) r("DiNo") = dist AndAlso r("Ssn") = ssn)
        End SyncLock
    End Function

    Private Function PayCodeRecords(fy As String, conn As Connection) As List(Of String)
        SyncLock DataStore.Lock
            Return DataStore.Table("paycodes").Where(Function(x) x("YrNo") = fy).
                Select(Function(r) New PERPAY.M_PAY_CODE With {.Code = r("Code"), .Name = r("Name")}.AsString(conn.ServerDataType)).ToList()
        End SyncLock
    End Function

    ''' <summary>text left-aligned in width characters.</summary>
    Friend Function Fixed(text As String, width As Integer) As String
        Return If(text, "").PadRight(width).Substring(0, width)
    End Function

End Module
