Imports TELTANORSystem.Databases
Imports NORVELOR

''' <summary>
''' Payroll warrants (node WARPYC): the search by SSN or employee id (F8), the account lines (F6),
''' the payroll master (H2), the cancel (F2), the employee search (H11), the SSN masking and the
''' cancel gating of frmWARPYC. Seed: employees.txt, warrants.pay.txt (71059001 is only cancelled here).
''' </summary>
Public Class PayWarrantTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test passes through here. EnsureStarted
    ''' only starts the server and connects the sockets the first time, then hands back the cached
    ''' host.
    ''' </summary>
    Public Sub New()
        TestServer.EnsureStarted()
    End Sub

    ''' <summary>
    ''' Fixes the PAY type, district 05 and fiscal year 2026. The warrant range is left as eight
    ''' spaces, and the SSN or employee id is padded to 9 characters, so the id "100101" is sent as
    ''' "100101" plus three spaces. The result can be Nothing, as the unknown-id case shows, so
    ''' .Warrants on it would throw.
    ''' </summary>
    Private Shared Function BySsn(ssnOrEmpId As String, Optional status As String = "A") As WarrantManager.WarrantRecords
        Dim parms As New WarrantManager.WarrantSearchParms With {.WarrantType = "PAY", .Dist = "05", .FY = "2026", .WarrantFrom = Space(8),
            .WarrantTo = Space(8), .Status = status, .ssn_empid = ssnOrEmpId.PadRight(9), .HandWarrantFlag = " "}
        Return WarrantManager.SearchWarrantsBySSN(EntryPoint._MySocketProxy, parms)
    End Function

    <Fact>
    Public Sub SearchBySsnListsTheEmployeesWarrantsAndACancelShowsInALaterSearch()
        Dim found = BySsn("555010005").Warrants
        ' The records carry the SSN as 10 characters with a leading zero, so the 9-digit search
        ' value comes back as "0555010005".
        Assert.All(found, Sub(w) Assert.Equal("0555010005", w.Value.Ssn))
        ' Single also proves the number appears exactly once. The state file is new for each run,
        ' and this warrant is cancelled in no other test, so it starts here with status "O".
        Dim target = found.Single(Function(w) w.Value.No = "71059001")
        Assert.Equal("O", target.Value.Status)
        Assert.Equal(New Date(2025, 11, 28), target.PeriodEnd)
        Assert.True(found.Single(Function(w) w.Value.No = "71050009").ReissuePending)

        ' Account lines add up to the warrant amount.
        Dim lines = WarrantManager.GetPAYAccounts(EntryPoint._MySocketProxy, New WarrantManager.PAYAccountsSearchParms("05", "26", "71059001")).PAYAccounts
        ' The account call takes the two-digit year "26" while the search used "2026". The amounts
        ' are compared to 2 decimal places.
        Assert.Equal(3, lines.Length)
        Assert.Equal(target.Value.Amount, lines.Sum(Function(l) l.Value.Amount), 2)

        ' The payroll master comes over the HR socket, not the finance one. Its SSN is an integer,
        ' so the search text must have no leading zero to match.
        Assert.Equal(555010005, GlobalServerCalls.GetPayrollMaster(EntryPoint._HRSocketProxy, "05", "555010005").PpmSsn)

        ' The cancel date goes as CCYYMMDD text. The effective year and quarter are sent apart
        ' from the fiscal year, so they can differ from it.
        Dim cancel As New WarrantManager.CancelPAYWarrantParms With {.WarrantDistrict = "05", .WarrantYear = "2026", .WarrantNo = "71059001",
            .CancelDateCCYYMMDD = "20251205", .Description = "CHECK DAMAGED", .FiscalYear = "2026", .EffectiveYear = "2025",
            .EffectiveQuarter = "4", .LogonDistrict = "05", .LogonYear = "2026", .CancelFlag = "I"}
        Dim result = WarrantManager.CancelPAYWarrant(EntryPoint._MySocketProxy, cancel)
        ' ToString of the result is the server's message, used here as the failure text.
        Assert.True(result.IsOK, result.ToString())

        ' A fresh search shows what the server kept. Desc comes back space-padded, hence the Trim
        ' below.
        Dim after = BySsn("555010005").Warrants.Single(Function(w) w.Value.No = "71059001")
        Assert.Equal("C", after.Value.Status)
        Assert.Equal(New Date(2025, 12, 5), after.Value.DateStamp)
        Assert.Equal("CHECK DAMAGED", Trim(after.Value.Desc))

        ' A second cancel is refused with the server's reason.
        result = WarrantManager.CancelPAYWarrant(EntryPoint._MySocketProxy, cancel)
        ' The same parameters sent again are refused, and the reason is read from ToString.
        Assert.False(result.IsOK)
        Assert.Contains("already cancelled", result.ToString())
    End Sub

    <Fact>
    Public Sub EmployeeIdResolvesToTheSsnAndAnEmployeeWithoutPayrollMasterGetsABlankOne()
        ' 100101 is GARCIA (555010001): same warrants as by SSN; an unknown id finds none.
        Dim byId = BySsn("100101").Warrants.Select(Function(w) w.Value.No).ToArray()
        ' Assert.Equal on the arrays is order-sensitive, so the id lookup must return the same
        ' warrants in the same order as the SSN lookup.
        Assert.Equal(BySsn("555010001").Warrants.Select(Function(w) w.Value.No).ToArray(), byId)
        Assert.Contains("71050003", byId)
        ' An unknown id gives Nothing for the whole result, not an empty Warrants list.
        Assert.Null(BySsn("999999"))
        ' Status filter: GARCIA's cancelled warrants only.
        Dim cancelled = BySsn("555010001", "C").Warrants
        ' Passing "C" as the status narrows the same SSN to its cancelled warrants only.
        Assert.Contains(cancelled, Function(w) w.Value.No = "71050003")
        Assert.All(cancelled, Sub(w) Assert.Equal("C", w.Value.Status))

        ' GARRISON (555010004) has no payroll master row.
        Assert.Equal(0, GlobalServerCalls.GetPayrollMaster(EntryPoint._HRSocketProxy, "05", "555010004").PpmSsn)
        ' A missing row still yields a record, with PpmSsn 0. The reason is left in the shared
        ' field _GetPayrollMasterResultErrorMsg.
        Assert.NotEqual("", GlobalServerCalls._GetPayrollMasterResultErrorMsg)
    End Sub

    <Fact>
    Public Sub EmployeeSearchFiltersByCategoryWildcardsAndTerminatedFlag()
        ' TermFlag Both and coverage Employees with the prefix "GAR". The SSNs are sorted before
        ' comparing because the server's order is not asserted.
        Dim spec As New Employee.EMPLOYEE_SEARCH_SPEC With {.District = "05", .FiscalYear = "26", .SearchType = Employee.EMP_SEARCH_TYPE.Simple,
            .SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees, .SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByLastName,
            .TermFlag = Employee.EMP_TERM_FLAG.Both, .Value = "GAR"}
        ' GARCIA and GARRISON; the applicant GARNER is left out by the coverage.
        Assert.Equal({"555010001", "555010004"}, Employee.Search(EntryPoint._HRSocketProxy, spec).Select(Function(e) e.SSN).OrderBy(Function(s) s).ToArray())

        ' SSN with wildcards: PETERSON (terminated) only when terminated employees are included.
        spec.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchBySSN
        ' With the trailing "?" this pattern matches 555010003. Whether that row appears then
        ' depends only on TermFlag.
        spec.Value = "55501000?"
        Dim all = Employee.Search(EntryPoint._HRSocketProxy, spec)
        Assert.Contains(all, Function(e) e.SSN = "555010003" AndAlso e.TermFlag = "Y" AndAlso e.TermDate = New Date(2025, 6, 30))
        ' The same spec is reused, so only the terminated filter changes between the two searches.
        spec.TermFlag = Employee.EMP_TERM_FLAG.ActiveOnly
        Assert.DoesNotContain(Employee.Search(EntryPoint._HRSocketProxy, spec), Function(e) e.SSN = "555010003")

        ' An external reference search finds the employee by id 100105. The name fields are
        ' space-padded, hence Trim.
        spec.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference
        spec.Value = "100105"
        Dim okafor = Employee.Search(EntryPoint._HRSocketProxy, spec).Single()
        Assert.Equal("OKAFOR", Trim(okafor.LName))
        Assert.Equal("ADEYEMI", Trim(okafor.HLName))

        ' Active only, set before the form loads, keeps out the terminated staff that GETEMX would include.
        TestServer.LoadSecurityAndDistricts()
        ' LoadSecurityAndDistricts had to run first, because the form's constructor reads the
        ' security strings and the PERPAY districts.
        Using form As New frmEmpSearch()
            ' ActiveOnly is set before Show so the form's load sees it when it sets chkTerminated.
            form.ActiveOnly = True
            form.Show()
            Assert.False(form.chkTerminated.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub SsnIsMaskedByTheGetemxOption()
        ' UserSecurityManager holds shared state that other tests read, so a copy is taken here
        ' and restored in Finally.
        Dim saved As New Dictionary(Of String, String)(UserSecurityManager.SecuritySettings)
        Dim rec As New WarrantManager.WarrantRecord With {.Value = New GLDSYS.WARRANT With {.Ssn = "0555010005"}}
        Try
            Dim mask = Function(opt As String)
                           Dim s As New Dictionary(Of String, String)(saved)
                           ' The option is the 11th character of the GETEMX string: "I" plus nine
                           ' spaces fill the first ten.
                           s("GETEMX") = "I         " & opt
                           UserSecurityManager.Fill(s)
                           Return modGlobal.GetMaskedSSN_GETEMX(rec)
                       End Function
            ' With "L" the leading zero of the 10-character value is dropped and dashes are
            ' inserted. "B" gives 11 spaces, and "5" gives "000-00-0005".
            Assert.Equal("555-01-0005", mask("L"))
            Assert.Equal(Space(11), mask("B"))
            Assert.Equal("000-00-0005", mask("5"))
        Finally
            UserSecurityManager.Fill(saved)
        End Try
    End Sub

    <Fact>
    Public Sub CancelIsGatedByStatusLogonYearAndWarpayUsersec()
        Dim saved As New Dictionary(Of String, String)(UserSecurityManager.SecuritySettings)
        ' frmWARPYC takes its node from the main window's search screen (OpenNode sets it).
        Dim node As New LinkNode("WARPYC", "WARPYC - Payroll Warrants", "Payroll Warrants", "WARPYC", LinkNode.LinkNodeType.TaskNode) With {.Writable = True}
        ' The private _selectedNode is set by reflection because frmWARPYC reads its node from the
        ' main form. The field is not reset after the test.
        GetType(frmMain).GetField("_selectedNode", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(EntryPoint._mainForm, node)
        ' Returns "enabled" or the toolbar button's tooltip, which carries the reason the cancel
        ' is off. The form is built after each Fill, so it reads that call's settings.
        Dim gate = Function(status As String, yrNo As String, warpyc As String, warpay As String) As String
                       Dim s As New Dictionary(Of String, String)(saved)
                       s("WARPYC") = warpyc
                       s("WARPAY") = warpay
                       UserSecurityManager.Fill(s)
                       Using f As New frmWARPYC()
                           ' The gating follows from setting CurrWarrantRecord, since Enabled is
                           ' read right after.
                           f.CurrWarrantRecord = New WarrantManager.WarrantRecord With {.Value = New GLDSYS.WARRANT With {.No = "71050001", .DiNo = "05", .YrNo = yrNo, .Status = status}}
                           Return If(f.tsmCancelWarrant.Enabled, "enabled", f.tsbCancelWarrant.ToolTipText)
                       End Using
                   End Function
        Try
            ' Logon year is 26, so year 25 is a prior year. WARPYC "N" allows a prior-year cancel
            ' and "Y" refuses it. Status "C" is refused, and WARPAY starting with "N" refuses.
            Assert.Equal("enabled", gate("O", "25", "N", "YY"))
            Assert.Contains("already been cancelled", gate("C", "26", "N", "YY"))
            Assert.Contains("Cannot cancel prior year warrant", gate("O", "25", "Y", "YY"))
            Assert.Equal("enabled", gate("O", "26", "Y", "YY"))
            Assert.Contains("Cancel not allowed (WARPAY usersec)", gate("O", "26", "N", "NY"))
        Finally
            ' Restores the settings copied at the start.
            UserSecurityManager.Fill(saved)
        End Try
    End Sub

End Class
