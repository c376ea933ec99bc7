Imports System.ComponentModel
Imports System.Reflection
Imports TELTANORSystem.Databases
Imports TELTANORSystem.TELTANORNetBase
Imports NORVELOR

''' <summary>
''' Payroll hand warrants (node WARPYH): the WARPYH set-up (F14), the calculation and add
''' (F15/F16), the warrant-number check (F13), the pay account line check (F31) and the header,
''' account-line and voluntary-deduction rules of frmWARPYH. Seed data: warrants.payhand.txt,
''' initwarr.txt, taxrates.txt, paytypes.txt, voldeds.txt, employees.txt; this class adds only
''' number 77050090.
''' </summary>
Public Class PayHandWarrantTests

    Public Sub New()
        TestServer.EnsureStarted()
    End Sub

    ''' <summary>One account line as frmWARPYH.LoadWARPYHUpdate builds it.</summary>
    Private Shared Function Line(acct As String, rate As String, rateType As String, units As String, payType As String, staDed As String) As WarrantManager.WARPYHAccountLine
        Return New WarrantManager.WARPYHAccountLine With {.AcctClass = acct, .Rate = rate, .RateType = rateType, .Units = units, .PayType = payType,
            .StaDed = staDed, .SUICode = "1", .RetBase = "0.00", .TwinFlag = "N"}
    End Function

    <Fact>
    Public Sub CalculatedWarrantIsAddedAndFoundWithTheNetPayOfItsLines()
        Dim init = WarrantManager.InitializeWarrants(EntryPoint._MySocketProxy, "05", "26")
        Assert.True(init.Valid)
        Assert.Equal("HEALTH", Trim(init.PROG_OPTION_00PHCAT1_1))

        ' 25.00 x 8 hours of overtime (factor 1.5) = 300.00; credit union 20.00 after tax.
        Dim update As New WarrantManager.WARPYHUpdate With {.CalculateOnly = True,
            .AccountLines = {Line("0100000111010001100001", "25.00", "H", "8.00", "OT", "CA")},
            .VolDeds = {New WarrantManager.WARPYHVolDed With {.VolDedCode = "0205", .EmployeeAmount = "20.00", .EmployerAmount = "0.00", .SubjectivityFlag = "0"}},
            .ComputedAmounts = New WarrantManager.WARPYHComputedAmounts With {.DiNo = "05", .RetCalcFlag = "N", .DatePeriodEnd = "20251130", .Ssn = "555010005"}}
        Assert.True(WarrantManager.GetWARPYHUpdate(EntryPoint._MySocketProxy, update))
        Dim amounts = update.ComputedAmounts
        Assert.Equal(300D, CDec(amounts.Total))
        ' Federal 10 %, state (CA) 5 %, OASDI 6.2 %, Medicare 1.45 %, SDI 1.1 % of 300.00 (taxrates.txt).
        Assert.Equal({30D, 15D, 18.6D, 4.35D, 3.3D, 20D}, {amounts.FederalTax, amounts.StateTax, amounts.OASDI2, amounts.Medicare2, amounts.SDI2, amounts.MiscDeducts}.Select(Function(a) CDec(a)).ToArray())
        Assert.Equal(208.75D, CDec(amounts.NetPay))

        ' The add sends only the warrant and the amounts; the lines are the server's from the calculation.
        Dim warrant As New WarrantManager.WarrantRecord With {.PeriodEnd = #11/30/2025#,
            .Value = New GLDSYS.WARRANT("") With {.No = "77050090", .DiNo = "05", .YrNo = "26", .DatePaid = #12/10/2025#, .Desc = "MISSED TIMESHEET",
                .Name = "OKAFOR, GRACE A", .Ssn = "0555010005", .Status = "O", .VeNo = "000000", .RefDi = "00", .RefNo = "000000", .ReissueNo = "00000000"}}
        Dim add As New WarrantManager.WARPYHUpdate With {.CalculateOnly = False, .WarrantRec = warrant, .ComputedAmounts = amounts,
            .RetirementInfo = New WarrantManager.WARPYHRetirementInfo With {.Ssn = "555010005", .PeriodEnd = "20251130", .EffectiveYear = "26",
                .EffectiveQuarter = "2", .CalcRetFlag = "N", .CreateRetFlag = "N", .TaxCalcType = "R", .TaxAnnualFactor = "00"}}
        Assert.True(WarrantManager.GetWARPYHUpdate(EntryPoint._MySocketProxy, add), WarrantManager._GetWARPYHUpdateResultErrorMsg)

        Dim found = WarrantManager.SearchHANDWarrants(EntryPoint._MySocketProxy,
            New WarrantManager.HANDWarrantSearchParms("PAY", "05", "26", "77050090", "77050090", Nothing, Nothing, "A")).Warrants.Single().Value
        Assert.Equal({"O", "MISSED TIMESHEET", "OKAFOR, GRACE A"}, {found.Status, Trim(found.Desc), Trim(found.Name)})
        Assert.Equal(208.75, found.Amount)
        ' The gross line, then the withheld amounts on the district's liability account.
        Dim lines = WarrantManager.GetPAYAccounts(EntryPoint._MySocketProxy, New WarrantManager.PAYAccountsSearchParms("05", "26", "77050090")).PAYAccounts
        Assert.Equal({300.0, -91.25}, lines.Select(Function(l) l.Value.Amount).ToArray())
        Assert.Equal("0100000111010001100001", Trim(lines(0).Value.Acctclass))

        ' The number is taken now; adding it again is refused with the reason.
        Assert.True(WarrantManager.GetWarrantExists(EntryPoint._MySocketProxy, New WarrantManager.WarrantExistsParms With {.Di = "05", .Fy = "26", .WrNo = "77050090"}))
        update.ComputedAmounts = New WarrantManager.WARPYHComputedAmounts With {.DiNo = "05", .RetCalcFlag = "N", .DatePeriodEnd = "20251130", .Ssn = "555010005"}
        Assert.True(WarrantManager.GetWARPYHUpdate(EntryPoint._MySocketProxy, update))
        Assert.False(WarrantManager.GetWARPYHUpdate(EntryPoint._MySocketProxy, add))
        Assert.Equal("Warrant 77050090 already exists", WarrantManager._GetWARPYHUpdateResultErrorMsg)
    End Sub

    <Fact>
    Public Sub CalculationTakesSection125DeductionsAndRetirementOffTheTaxableGross()
        ' 1000.00 lump sum; a Section 125 deduction (subjectivity 1) of 100.00; STRS 10 % of 1000.00.
        Dim update As New WarrantManager.WARPYHUpdate With {.CalculateOnly = True,
            .AccountLines = {Line("0100000111010001100001", "1000.00", "L", "1.00", "REG", "CA")},
            .VolDeds = {New WarrantManager.WARPYHVolDed With {.VolDedCode = "0500", .EmployeeAmount = "100.00", .EmployerAmount = "0.00", .SubjectivityFlag = "1"}},
            .ComputedAmounts = New WarrantManager.WARPYHComputedAmounts With {.DiNo = "05", .RetCalcFlag = "Y", .DatePeriodEnd = "20251130", .Ssn = "555010001"}}
        Assert.True(WarrantManager.GetWARPYHUpdate(EntryPoint._MySocketProxy, update))
        Dim a = update.ComputedAmounts
        Assert.Equal({100D, 100D, 800D, 900D, 80D, 40D, 55.8D}, {a.STRS, a.TSA, a.Tax, a.OASDI, a.FederalTax, a.StateTax, a.OASDI2}.Select(Function(x) CDec(x)).ToArray())
        ' 1000 - 80 - 40 - 55.80 - 13.05 - 9.90 - 100 (STRS) - 100 (deduction)
        Assert.Equal(601.25D, CDec(a.NetPay))

        ' An unknown employee is refused.
        update.ComputedAmounts = New WarrantManager.WARPYHComputedAmounts With {.DiNo = "05", .RetCalcFlag = "N", .DatePeriodEnd = "20251130", .Ssn = "555019999"}
        Assert.False(WarrantManager.GetWARPYHUpdate(EntryPoint._MySocketProxy, update))
        Assert.Equal("No such employee", WarrantManager._GetWARPYHUpdateResultErrorMsg)
    End Sub

    ''' <summary>
    ''' frmWARPYH in add mode (as the search control's Add opens it) for a district (05 by default),
    ''' year 26, on a writable WARPYH node.
    ''' </summary>
    Private Shared Function NewAddForm(Optional dist As String = "05") As frmWARPYH
        Dim node As New LinkNode("WARPYH", "WARPYH - Payroll Hand Warrants", "Payroll Hand Warrants", "WARPYH", LinkNode.LinkNodeType.TaskNode) With {.Writable = True}
        GetType(frmMain).GetField("_selectedNode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(EntryPoint._mainForm, node)
        TestServer.LoadSecurityAndDistricts()
        Dim form As New frmWARPYH()
        Assert.True(form.Initialize(Nothing, dist, "26", Nothing))
        ' The form registers its own master-file callback; give the program's back.
        TELTANORGlobal.RegisterXDSCallBack(EntryPoint._XDSCB)
        form.DisplayData()
        ' Shown, so that its bound combo boxes have their lists.
        form.Show()
        Return form
    End Function

    ''' <summary>Runs the form's Validating handler of a header box; the status message, or "cancel: " and it.</summary>
    Private Shared Function Validating(form As frmWARPYH, handler As String) As String
        Dim e As New CancelEventArgs()
        GetType(frmWARPYH).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {form, e})
        Return If(e.Cancel, "cancel: ", "") & form.SSManager.MessagePanel.Text
    End Function

    ''' <summary>Runs a button's Click handler (the buttons sit on tab pages that are not in view).</summary>
    Private Shared Sub Click(form As frmWARPYH, handler As String)
        GetType(frmWARPYH).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {form, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub HeaderChecksTheWarrantNumberAndTheEmployee()
        Using form As frmWARPYH = NewAddForm()
            form.txtWarrantNo.Text = "77050001"
            Assert.Equal("cancel: Warrant Number 77050001 already exists", Validating(form, "txtWarrantNo_Validating"))
            form.txtWarrantNo.Text = "77050099"
            Validating(form, "txtWarrantNo_Validating")
            Assert.Equal("available", form.qlWarrantAvailable.Text)

            form.mskSSN.Text = "555019999"
            Assert.Equal("cancel: No such employee", Validating(form, "mskSSN_Validating"))
            form.mskSSN.Text = "555010004"
            Assert.Equal("cancel: Employee is not setup on payroll.  Cannot pay.", Validating(form, "mskSSN_Validating"))
            form.mskSSN.Text = "555010005"
            Assert.Equal("", Validating(form, "mskSSN_Validating"))
            Assert.Equal("OKAFOR, GRACE A", form.qlEmpName.Text)
        End Using

        ' A district/year without WARPYH set-up is refused with the reason Initialize shows.
        Dim refused = WarrantManager.InitializeWarrants(EntryPoint._MySocketProxy, "12", "25")
        Assert.False(refused.Valid)
        Assert.Equal("Payroll hand warrants are not set up for district 12 fiscal year 25", refused.ErrMsg)

        ' The pay schedule codes are those of the year asked for; year 24 has none.
        Assert.Contains("BEN12", GlobalServerCalls.GetPayScheduleCodes(EntryPoint._HRSocketProxy, "2026").Select(Function(c) Trim(c.Code)))
        Assert.Empty(GlobalServerCalls.GetPayScheduleCodes(EntryPoint._HRSocketProxy, "2024"))
    End Sub

    <Fact>
    Public Sub EmployeeChecksInTheModalFormLeaveNoProgressWindowOpen()
        Using form As frmWARPYH = NewAddForm()
            form.Hide()
            Dim leftOpen As New List(Of String)
            ' Ten SSN checks while the form runs modal, as the search control's Add opens it.
            form.BeginInvoke(Sub()
                                 For i As Integer = 1 To 10
                                     form.mskSSN.Text = If(i Mod 2 = 1, "555019999", "555010005")
                                     Validating(form, "mskSSN_Validating")
                                 Next
                                 leftOpen.AddRange(Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).Where(Function(f) f.Visible AndAlso f.Text = "Warrants").Select(Function(f) f.Controls(0).Text))
                                 form.DialogResult = Windows.Forms.DialogResult.Cancel
                             End Sub)
            form.ShowDialog()
            Assert.Empty(leftOpen)
        End Using
    End Sub

    <Fact>
    Public Sub AccountLinesNeedTheirFieldsAValidAccountAndNoDuplicate()
        Using form As frmWARPYH = NewAddForm()
            form.mskSSN.Text = "555010005"
            form.qacFinancialAccounts.ClipText = "0100000111010001100001"
            form.qmbRate.FormattedValue = "25.00"
            form.qcbRT.SelectedValue = "H"
            form.qmbUnits.FormattedValue = "8.00"
            Click(form, "btnAddEntry_Click")
            Assert.Equal("Pay Type is required.  Statutory Deduction Profile required.  ", form.SSManager.MessagePanel.Text)
            Assert.Equal(0, form.qgFinancialAccounts.RowCount)

            form.qcbPayType.SelectedValue = "OT  "
            form.qcbStDed.SelectedValue = "CA    "
            Click(form, "btnAddEntry_Click")
            Assert.Equal(1, form.qgFinancialAccounts.RowCount)
            Click(form, "btnAddEntry_Click")
            Assert.Equal("This account is already in the grid at line 1.", form.SSManager.MessagePanel.Text)
            Assert.Equal(1, form.qgFinancialAccounts.RowCount)
        End Using

        ' District 01 has California retirement: its fields are required and the reporting period
        ' must be open (mtransctl.txt: 2025/11 closed, 2026/05 not there, 2026/03 open).
        Using form As frmWARPYH = NewAddForm("01")
            form.mskSSN.Text = "555020001"
            form.qacFinancialAccounts.ClipText = "0100000111010001100001"
            form.qmbRate.FormattedValue = "1000.00"
            form.qcbRT.SelectedValue = "L"
            form.qmbUnits.FormattedValue = "1.00"
            form.qcbPayType.SelectedValue = "REG "
            form.qcbStDed.SelectedValue = "CA    "
            Click(form, "btnAddEntry_Click")
            Assert.Equal("CA Ret requires: Pay Schedule, AC, PC, CC, Rpt Mo, Rpt Yr, W-Sch", form.SSManager.MessagePanel.Text)
            form.qcbPSch.SelectedValue = "CERT12"
            form.qtbAC.Text = "10"
            form.qtbPC.Text = "01"
            form.qtbCC.Text = "01"
            form.qtbWSch.Text = "1"
            form.qtbRptYr.Text = "25"
            form.qtbRptMo.Text = "11"
            Click(form, "btnAddEntry_Click")
            Assert.Equal("The Reporting period is closed.  ", form.SSManager.MessagePanel.Text)
            form.qtbRptYr.Text = "26"
            form.qtbRptMo.Text = "05"
            Click(form, "btnAddEntry_Click")
            Assert.Equal("Reporting Period control not established.  ", form.SSManager.MessagePanel.Text)
            form.qtbRptMo.Text = "03"
            ' AC above 30 takes STRS service dates as MMDDYY digits.
            form.qtbAC.Text = "31"
            form.qtbSvcBegin.Text = "01-01-26"
            Click(form, "btnAddEntry_Click")
            Assert.Equal("If AC > 30 Svc Begin format is MMDDYY.  ", form.SSManager.MessagePanel.Text)
            form.qtbAC.Text = "10"
            form.qtbSvcBegin.Text = ""
            Click(form, "btnAddEntry_Click")
            Assert.Equal(1, form.qgFinancialAccounts.RowCount)
        End Using

        ' The server check (F31): an inactive account class and an unknown pay type are refused.
        Dim parms As New GlobalServerCalls.ValidatePayAccountParms With {.AcctClass = "0165000500111104400001", .Rate = "25.00", .RateType = "H",
            .Units = "8.00", .PayType = "OT", .StaDed = "CA", .RetBase = "0.00", .SSN = "555010005", .CreateRetFlag = "N"}
        Assert.Equal("Account class 0165000500111104400001 is not an active account", GlobalServerCalls.ValidatePayAcct(EntryPoint._MySocketProxy, parms).ErrorMessage)
        parms.AcctClass = "0100000111010001100001"
        parms.PayType = "XX"
        Assert.Equal("Pay type XX is not on file", GlobalServerCalls.ValidatePayAcct(EntryPoint._MySocketProxy, parms).ErrorMessage)
        parms.PayType = "OT"
        Assert.True(GlobalServerCalls.ValidatePayAcct(EntryPoint._MySocketProxy, parms).IsValid)
    End Sub

    <Fact>
    Public Sub VoluntaryDeductionsNeedACodeAnAmountAndNoDuplicate()
        Using form As frmWARPYH = NewAddForm()
            form.qcbVolDed.SelectedIndex = -1
            Click(form, "btnAddEntryVD_Click")
            Assert.Equal("Please select a code first", form.SSManager.MessagePanel.Text)

            form.qcbVolDed.SelectedValue = "0205  "
            Click(form, "btnAddEntryVD_Click")
            Assert.Equal("You must enter either an Employee-deducted amount, an Employer-paid amount, or both", form.SSManager.MessagePanel.Text)

            form.qmbER1.FormattedValue = "12.50"
            Click(form, "btnAddEntryVD_Click")
            Assert.Equal(1, form.qgVDSelected.RowCount)
            Click(form, "btnAddEntryVD_Click")
            Assert.Equal("this code is already in the grid in line 1", form.SSManager.MessagePanel.Text)
            Assert.Equal(1, form.qgVDSelected.RowCount)
        End Using
    End Sub

End Class
