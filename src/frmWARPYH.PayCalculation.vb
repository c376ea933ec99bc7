' Gathers the warrant screen's header fields, account grid, selected voluntary deductions and
' amount boxes into one WARPYHUpdate payload, and copies computed amounts back onto the boxes. It
' derives a taxable gross and a deduction balance from those boxes, and gates the tab control and
' the toolbar and menu items on whether the header fields are valid. It also fills the pay
' schedule, stat ded and pay type lookup tables from server calls, caching each result under the
' district and year it was fetched for. _DisplayingAmounts is shared between
' DisplayComputedAmounts and GrossTextChanged, so that writing amounts onto the screen does not
' trigger a recalculation. currTab is set by EnableTabControl and read by GrossTextChanged.
Imports System.Text
Imports C = TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports MM = TELTANORSystem.MessagingManager
Imports System.Collections.Generic

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase.QSSXDSProxy
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures.TELTANORNetBaseStructures

Partial Public Class frmWARPYH
    Inherits System.Windows.Forms.Form
    Implements IDataForm

#Region "Procs"

    ''' <summary>
    ''' Builds a brand-new _WARPYHUpdate on every call, replacing any earlier one. The arrays are
    ''' sized from the account and voluntary deduction tables before the loops below fill them by
    ''' index, so each array slot i matches table row i.
    ''' </summary>
    Private Sub LoadWARPYHUpdate()
        _WARPYHUpdate = New WARPYHUpdate
        Dim AcctRow As DataRow
        With _WARPYHUpdate
            .RetirementInfo = New WARPYHRetirementInfo
            ' ReDim with an upper bound of Count - 1 gives an empty array when the grid has no
            ' rows, so the account loop below then runs zero times.
            ReDim .AccountLines(_FinancialAccountsTable.Rows.Count - 1)
            ' VolDeds is only resized when deductions are selected. With no selected rows the
            ' deduction loop at the bottom runs zero times, so the array is never indexed.
            If _VDSelectedTable.Rows.Count > 0 Then
                ReDim .VolDeds(_VDSelectedTable.Rows.Count - 1)
            End If
            .WarrantRec = New WarrantRecord
        End With

        With _WARPYHUpdate.RetirementInfo
            .CalcRetFlag = BooleanToHPYesNo(qchkCalculateRetirement.Checked, False)
            .CreateRetFlag = BooleanToHPYesNo(qchkCreateRetirementRecords.Checked, False)
            .DefaultReportMonth = txtDefaultReportingMonth.Text
            .DefaultReportYear = txtDefaultReportingYear.Text
            .EffectiveQuarter = txtEffQtr.Text
            .EffectiveYear = txtEffYr.Text
            ' SelectedValue is Nothing when no pay location is picked. A blank string is stored
            ' instead, because calling ToString on Nothing would throw.
            If cboPayLocation.SelectedValue Is Nothing Then
                .PayLocation = ""
            Else
                .PayLocation = cboPayLocation.SelectedValue.ToString
            End If
            .PeriodEndDate = qdpPeriodEnd.DateOnScreen
            .ServiceBeginningDate = qdpSTRSServicePeriodBegin.DateOnScreen
            .ServiceEndingDate = qdpSTRSServicePeriodEnd.DateOnScreen
            .ServicePeriod = qtbPERSServicePeriod.Text
            .Ssn = mskSSN.Text
            .TaxAnnualFactor = qcbTaxAnnFactor.SelectedValue.ToString
            If qcbTaxCalcType.SelectedValue Is Nothing Then
                .TaxCalcType = ""
            Else
                .TaxCalcType = qcbTaxCalcType.SelectedValue.ToString
            End If
        End With
        Dim i As Integer
        ' Walks the account table in row order, so AccountLines(i) always corresponds to
        ' _FinancialAccountsTable.Rows(i).
        For i = 0 To _WARPYHUpdate.AccountLines.Length - 1
            Dim ACCTline As New WARPYHAccountLine
            AcctRow = _FinancialAccountsTable.Rows(i)
            With ACCTline
                ' qacAccount serves as a formatter here: the stored account class goes into
                ' FormattedText and ClipText is read back. As a side effect, the visible control
                ' is left holding the last row's account when the loop ends.
                qacAccount.FormattedText = AcctRow.Item(C_ACCTCLASS).ToString
                .AcctClass = qacAccount.ClipText
                .PaySchedule = AcctRow.Item(C_PSCH).ToString                                'Pay Schedule
                .PayType = AcctRow.Item(C_PTY).ToString                                     'Pay Type
                .PERSBeg = AcctRow.Item(C_SVCBEGIN).ToString                                'PERS Begin
                .PERSEnd = AcctRow.Item(C_SVCEND).ToString                                  'PERS End
                .Rate = AcctRow.Item(C_RATE).ToString                                       'Rate
                .RateType = AcctRow.Item(C_RT).ToString                                     'Rate Type
                .RetBase = AcctRow.Item(C_RETBASE).ToString                                 'Retirement Base
                ' The three codes are joined with no separator, so AC "1", PC "2" and CC "3" give
                ' the edit word "123".
                .RetEdit_ACPCCC = AcctRow.Item(C_AC).ToString + AcctRow.Item(C_PC).ToString + AcctRow.Item(C_CC).ToString                                    'Retirement edit word
                .RptMo = AcctRow.Item(C_RPTMO).ToString                                     'Reporting Month
                .RptYr = AcctRow.Item(C_RPTYR).ToString                                     'Reporting Year
                .StaDed = AcctRow.Item(C_STDED).ToString                                    'Stat Ded
                .SUICode = AcctRow.Item(C_SUI).ToString                                     'SUI code
                .TwinFlag = AcctRow.Item(C_TWIN).ToString                                   'Twin flag
                .Units = AcctRow.Item(C_UNITS).ToString                                     'Units
                .WorkSchedule = AcctRow.Item(C_WSCH).ToString
            End With
            _WARPYHUpdate.AccountLines(i) = ACCTline
        Next

        ' One WARPYHVolDed is built for each selected deduction row, and the amounts are carried
        ' as the strings held in the table.
        For i = 0 To _VDSelectedTable.Rows.Count - 1
            Dim VD As New WARPYHVolDed
            AcctRow = _VDSelectedTable.Rows(i)
            With VD
                .EmployeeAmount = AcctRow.Item(C_VDEEAMOUNT).ToString
                .EmployerAmount = AcctRow.Item(C_VDERAMOUNT).ToString
                .SubjectivityFlag = AcctRow.Item(C_VDS1).ToString                                   'Sub flag
                .VolDedCode = AcctRow.Item(C_VDCODE).ToString
                ' A blank or all-space subjectivity flag is replaced with "0", so the field is
                ' never sent empty.
                If .SubjectivityFlag.Trim = "" Then
                    'Legacy code will only search for one field for the subj flag
                    .SubjectivityFlag = "0"
                End If
            End With
            _WARPYHUpdate.VolDeds(i) = VD
        Next

        ' The warrant record starts with zeroed amounts and zeroed audit and process stamps, fixed
        ' all-zero reference strings and an open status. Only the date paid, reason, employee
        ' name, warrant number, SSN, district and fiscal year come from the screen.
        Dim W As New GLDSYS.WARRANT("")
        With W
            .Amount = 0
            .AuditDate = TELTANORDateTimePicker.ZERO_DATE
            .AuditId = ""
            .AuditTime = 0
            .DatePaid = qdpDatePaid.DateOnScreen
            .DateStamp = TELTANORDateTimePicker.ZERO_DATE
            .Desc = txtReason.Text
            .DiNo = CurrDist
            .Flag = ""
            .IsDirty = False
            .Name = qlEmpName.Text
            .No = txtWarrantNo.Text
            .ProcessDate = TELTANORDateTimePicker.ZERO_DATE
            .ProcessId = ""
            .ProcessTime = 0
            .RefDi = "00"
            .RefNo = "000000"
            .RefType = ""
            .RefYr = ""
            .ReissueNo = "00000000"
            ' For any server data type other than "QDBI", the SSN text is sent with a "0" put in
            ' front of it.
            If _MySocketProxy.ServerDataType = "QDBI" Then .Ssn = mskSSN.Text Else .Ssn = "0" & mskSSN.Text
            .YrNo = CurrFY2
            .Status = "O"
            .VeNo = "000000"
        End With

        ' Every amount box is copied as its FormattedValue string. DisplayComputedAmounts performs
        ' the reverse mapping, so a field added here usually needs a matching line there.
        Dim warr As New WARPYHComputedAmounts

        With warr
            .RetCalcFlag = BooleanToHPYesNo(qchkCalculateRetirement.Checked, False)    'this is for both the edit code and the actual retirement deduction code.
            .DiNo = CurrDist
            ' The period end date is converted to a CCYYMMDD string for this record, while
            ' RetirementInfo and WarrantRec above and below keep the date value itself.
            .DatePeriodEnd = modGlobal.getCCYYMMDDStringFromDate(qdpPeriodEnd.DateOnScreen)
            .Ssn = mskSSN.Text                                                  'SSN
            .RegularGross = qmbRegularGross.FormattedValue                      'Regular Gross
            .FederalGross = qmbFederalGross.FormattedValue                      'Federal Gross
            .CetaGross = qmbCetaGross.FormattedValue                            'CETA Gross
            .ExemptGross = qmbExemptGross.FormattedValue                        'Exempt Gross
            .Total = qmbTotalGross.FormattedValue                               'Total Gross
            .NTX = qmbNTXGross.FormattedValue                                   'NTX Gross
            .TSA = qmbTSAGross.FormattedValue                                   'TSA Gross
            .Imputed = qmbImputedGross.FormattedValue                           'Imputed Gross
            .STRS_TS = qmbSTRSTSGross.FormattedValue                            'STRS Taxable Service Gross
            .PERS_TS = qmbPERSTSGross.FormattedValue                            'PERS Taxable Service Gross
            .Tax = qmbTaxGross.FormattedValue                                   'Taxable Gross
            .OASDI = qmbOASDIGross.FormattedValue                               'OASDI Gross
            .MEDI = qmbMEDIGross.FormattedValue                                 'Medicare Gross
            .SDI = qmbSDIGross.FormattedValue                                   'SDI Gross
            .FederalTax = qmbFederalTaxNet.FormattedValue                       'Federal Tax
            .AdvanceEIC = qmbAdvanceEICNet.FormattedValue                       'Advance EIC
            .StateTax = qmbStateTaxNet.FormattedValue                           'State Tax
            .CountyTax = qmbCountyTaxNet.FormattedValue                         'County Tax
            .OASDI2 = qmbOASDINet.FormattedValue                                'OASDI Net
            .Medicare2 = qmbMedicareNet.FormattedValue                          'Medicare Deducts
            .SDI2 = qmbSDINet.FormattedValue                                    'SDI Deducts
            .SurviveBen = qmbSurviveBenNet.FormattedValue                       'Survive Ben Deducts
            .PERS = qmbPERSNet.FormattedValue                                   'PERS Deducts
            .STRS = qmbSTRSNet.FormattedValue                                   'STRS Deducts
            .MiscDeducts = qmbMiscDeductsNet.FormattedValue                     'Miscellaneous Deducts
            .NetPay = qmbNetPayNet.FormattedValue                               'Net Pay
            .CARAllowance = qmbCARAllowanceOther.FormattedValue                 'Car Allowance
            .EmployerPaidSTRS = qmbEmplrPaidSTRSOther.FormattedValue            'Employer Paid STRS
            .EmployerPaidPERS = qmbEmplrPaidPERSOther.FormattedValue            'Employer Paid PERS
            .DeferredComp = qmbDeferredCompOther.FormattedValue                 'Deferred Comp
            .CAT_1 = qmbUSER1Other.FormattedValue                               'CAT 1
            .CAT_2 = qmbUSER2Other.FormattedValue                               'CAT 2
            .CAT_3 = qmbUSER3Other.FormattedValue                               'CAT 3
            .CAT_4 = qmbUSER4Other.FormattedValue                               'CAT 4
            .CAT_5 = qmbUSER5Other.FormattedValue                               'CAT 5
            .EmployerPaidOASDI = qmbEmplrPaidOASDIOther.FormattedValue          'Employer Paid OASDI
            .EmployerPaidMEDI = qmbEmplrPaidMEDIOther.FormattedValue            'Employer Paid MEDICARE
            .RFU_1 = qmbRFU1Other.FormattedValue                                'RFU 1
            .RFU_2 = qmbRFU2Other.FormattedValue                                'RFU 2
            .RFU_3 = qmbRFU3Other.FormattedValue                                'RFU 3
            .STRSGross = qmbSTRSGross.FormattedValue
            .PERSGross = qmbPERSGross.FormattedValue
        End With

        _WARPYHUpdate.ComputedAmounts = warr

        ' WarrantRec wraps the warrant built above, with neither cancel nor reissue marked
        ' pending.
        With _WARPYHUpdate.WarrantRec
            .CancelPending = False
            .Comment = ""
            .PeriodEnd = qdpPeriodEnd.DateOnScreen
            .ReissuePending = False
            .Value = W
        End With

    End Sub

    ''' <summary>
    ''' Recomputes the taxable gross whenever the imputed, STRS taxable service or PERS taxable
    ''' service box changes.
    ''' </summary>
    Private Sub GrossTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles qmbImputedGross.TextChanged, qmbPERSTSGross.TextChanged, qmbSTRSTSGross.TextChanged
        ' Writing these boxes from DisplayComputedAmounts must not recalculate. Tax is written
        ' there before Imputed, STRS_TS and PERS_TS, so without this guard the loaded Tax value
        ' would be overwritten.
        If _DisplayingAmounts = True Then Exit Sub
        ' The recalculation only runs while tab index 3 is the current tab, as recorded in currTab
        ' by EnableTabControl.
        If currTab <> 3 Then Exit Sub

        Dim GrossValue As Decimal = AdjustmentsToTaxGross()
        qmbTaxGross.FormattedValue = GrossValue.ToString
    End Sub

    ''' <summary>
    ''' Taxable gross is Total + Imputed - NTX - TSA - STRS TS - PERS TS. Any box that fails to
    ''' parse counts as 0, because TryParse leaves the target at 0. For example, Total 1000, Imputed
    ''' 50, NTX 100, TSA 200, STRS TS 0 and PERS TS 30 give 720.
    ''' </summary>
    Private Function AdjustmentsToTaxGross() As Decimal
        Dim TotalGrossAmt As Decimal
        Decimal.TryParse(qmbTotalGross.FormattedValue, TotalGrossAmt)
        Dim TaxGrossAmt As Decimal
        Decimal.TryParse(qmbImputedGross.FormattedValue, TaxGrossAmt)
        'add Imputed to Total.  It will always be IMP4 account all alone
        '       TaxGrossAmt will be all alone, too, since TAX4 account doesn't handle it
        Dim nonTaxableAmt As Decimal
        Decimal.TryParse(qmbNTXGross.FormattedValue, nonTaxableAmt)
        Dim TSAAmt As Decimal
        Decimal.TryParse(qmbTSAGross.FormattedValue, TSAAmt)
        Dim STRSAmt As Decimal
        Decimal.TryParse(qmbSTRSTSGross.FormattedValue, STRSAmt)
        Dim PERSAmt As Decimal
        Decimal.TryParse(qmbPERSTSGross.FormattedValue, PERSAmt)

        ' The result can go negative when the subtracted boxes exceed Total plus Imputed, and it
        ' is returned without a floor.
        Return TotalGrossAmt + TaxGrossAmt - nonTaxableAmt - TSAAmt - STRSAmt - PERSAmt

    End Function

    ''' <summary>
    ''' Starts from Advance EIC minus every tax and retirement deduction box, then optionally
    ''' subtracts the misc box, adds the total gross and subtracts TSA. For example, with only
    ''' includeTotalBoxAmt set: Total 2000, Federal 200, OASDI 124, State 60, PERS 150, Medicare 29,
    ''' SDI 18 and the rest 0 give 2000 - 581 = 1419. Boxes that fail to parse count as 0.
    ''' </summary>
    Private Function MiscellaneousDeductions(ByVal includeMiscBoxAmt As Boolean,
                                             ByVal includeTotalBoxAmt As Boolean,
                                             ByVal includeTSABoxAmt As Boolean) As Decimal
        'compute miscellaneous deduct amt
        Dim TotalGrossAmt As Decimal                    'part of the gross (cash)
        Decimal.TryParse(qmbTotalGross.FormattedValue, TotalGrossAmt)

        Dim tsaAmt As Decimal                   'part of the gross (non-cash)
        Decimal.TryParse(qmbTSAGross.FormattedValue, tsaAmt)

        Dim NonTaxableAmt As Decimal
        Decimal.TryParse(qmbNTXGross.FormattedValue, NonTaxableAmt)
        Dim MiscDeductAmt As Decimal
        Decimal.TryParse(qmbMiscDeductsNet.FormattedValue, MiscDeductAmt)
        Dim AdEICAmt As Decimal
        Decimal.TryParse(qmbAdvanceEICNet.FormattedValue, AdEICAmt)
        Dim TaxAmt As Decimal
        Decimal.TryParse(qmbFederalTaxNet.FormattedValue, TaxAmt)
        Dim OASDIAmt As Decimal
        Decimal.TryParse(qmbOASDINet.FormattedValue, OASDIAmt)
        Dim SAmt As Decimal
        Decimal.TryParse(qmbStateTaxNet.FormattedValue, SAmt)
        Dim CAmt As Decimal
        Decimal.TryParse(qmbCountyTaxNet.FormattedValue, CAmt)
        Dim STRSDCAmt As Decimal
        Decimal.TryParse(qmbSTRSNet.FormattedValue, STRSDCAmt)
        Dim PERSDCAmt As Decimal
        Decimal.TryParse(qmbPERSNet.FormattedValue, PERSDCAmt)
        Dim MedAmt As Decimal
        Decimal.TryParse(qmbMedicareNet.FormattedValue, MedAmt)
        Dim SDIAmt As Decimal
        Decimal.TryParse(qmbSDINet.FormattedValue, SDIAmt)
        Dim SurviveBenAmt As Decimal
        Decimal.TryParse(qmbSurviveBenNet.FormattedValue, SurviveBenAmt)
        'summing to get the required Sched D amount
        Dim schedDAmt As Decimal = AdEICAmt - TaxAmt - OASDIAmt - SAmt - CAmt - STRSDCAmt - PERSDCAmt - MedAmt - SDIAmt - SurviveBenAmt
        If includeMiscBoxAmt Then
            'subtract out misc box if called
            schedDAmt -= MiscDeductAmt
        End If

        ' Adds the cash gross, which turns the running figure into what is left of the gross after
        ' the deductions.
        If includeTotalBoxAmt Then
            schedDAmt += TotalGrossAmt
        End If

        If includeTSABoxAmt Then
            'since TSA has been added in because it's part of the gross,
            '   then we will subtract it just as we did for Misc Deduct
            schedDAmt -= tsaAmt
        End If
        Return schedDAmt
    End Function

    ''' <summary>
    ''' Pushes the stored ComputedAmounts strings onto the boxes, which is the inverse of the copy
    ''' in LoadWARPYHUpdate. It needs _WARPYHUpdate.ComputedAmounts to be set already.
    ''' </summary>
    Private Sub DisplayComputedAmounts()
        ' Raised for the whole block, so the TextChanged handler ignores these writes and the
        ' stored Tax value survives.
        _DisplayingAmounts = True
        With _WARPYHUpdate.ComputedAmounts
            qmbRegularGross.FormattedValue = .RegularGross                          'Regular Gross
            qmbFederalGross.FormattedValue = .FederalGross                          'Federal Gross
            qmbCetaGross.FormattedValue = .CetaGross                                'CETA Gross
            qmbExemptGross.FormattedValue = .ExemptGross                            'Exempt Gross
            qmbTotalGross.FormattedValue = .Total                                   'Total Gross
            qmbNTXGross.FormattedValue = .NTX                                       'NTX Gross
            qmbTSAGross.FormattedValue = .TSA                                       'TSA Gross
            qmbTaxGross.FormattedValue = .Tax                                       'Taxable Gross
            qmbOASDIGross.FormattedValue = .OASDI                                   'OASDI Gross
            qmbMEDIGross.FormattedValue = .MEDI                                     'Medicare Gross
            qmbSDIGross.FormattedValue = .SDI                                       'SDI Gross
            qmbMiscDeductsNet.FormattedValue = .MiscDeducts                         'Miscellaneous Deducts
            qmbNetPayNet.FormattedValue = .NetPay                                   'Net Pay
            qmbCARAllowanceOther.FormattedValue = .CARAllowance                     'Car Allowance
            qmbSTRSGross.FormattedValue = .STRSGross
            qmbPERSGross.FormattedValue = .PERSGross
            qmbImputedGross.FormattedValue = .Imputed                               'Imputed Gross
            qmbSTRSTSGross.FormattedValue = .STRS_TS                                'STRS Taxable Service Gross
            qmbPERSTSGross.FormattedValue = .PERS_TS                                'PERS Taxable Service Gross
            qmbFederalTaxNet.FormattedValue = .FederalTax                           'Federal Tax
            qmbStateTaxNet.FormattedValue = .StateTax                               'State Tax
            qmbCountyTaxNet.FormattedValue = .CountyTax                             'County Tax
            qmbOASDINet.FormattedValue = .OASDI2                                    'OASDI Net
            qmbMedicareNet.FormattedValue = .Medicare2                              'Medicare Deducts
            qmbSDINet.FormattedValue = .SDI2                                        'SDI Deducts
            qmbSurviveBenNet.FormattedValue = .SurviveBen                           'Survive Ben Deducts
            qmbPERSNet.FormattedValue = .PERS                                       'PERS Deducts
            qmbSTRSNet.FormattedValue = .STRS                                       'STRS Deducts
            qmbAdvanceEICNet.FormattedValue = .AdvanceEIC                           'Advance EIC
            qmbEmplrPaidSTRSOther.FormattedValue = .EmployerPaidSTRS                'Employer Paid STRS
            qmbEmplrPaidPERSOther.FormattedValue = .EmployerPaidPERS                'Employer Paid PERS
            qmbDeferredCompOther.FormattedValue = .DeferredComp                     'Deferred Comp
            qmbUSER1Other.FormattedValue = .CAT_1                                   'CAT 1
            qmbUSER2Other.FormattedValue = .CAT_2                                   'CAT 2
            qmbUSER3Other.FormattedValue = .CAT_3                                   'CAT 3
            qmbUSER4Other.FormattedValue = .CAT_4                                   'CAT 4
            qmbUSER5Other.FormattedValue = .CAT_5                                   'CAT 5
            qmbEmplrPaidOASDIOther.FormattedValue = .EmployerPaidOASDI              'Employer Paid OASDI
            qmbEmplrPaidMEDIOther.FormattedValue = .EmployerPaidMEDI                'Employer Paid MEDICARE
            qmbRFU1Other.FormattedValue = .RFU_1                                    'RFU 1
            qmbRFU2Other.FormattedValue = .RFU_2                                    'RFU 2
            qmbRFU3Other.FormattedValue = .RFU_3                                    'RFU 3
        End With
        _DisplayingAmounts = False
    End Sub

    ''' <summary>
    ''' Switches the toolbar and menu copies of each command together: the grid-editing commands,
    ''' the two save commands and recalculate. Clear-selected-tab follows TabControl1.Enabled, so
    ''' TabControl1 should be enabled or disabled before this is called.
    ''' </summary>
    Private Sub EnableButtons(ByVal enableGrid As Boolean, ByVal enableSave As Boolean, ByVal enableRecalculate As Boolean)

        tsbAddAccountRow.Enabled = enableGrid
        tsbRemoveSelectedAccountRow.Enabled = enableGrid
        tsbUpdateSelectedAccountRow.Enabled = enableGrid
        tsbGridOutput.Enabled = enableGrid
        tsbClearAccounts.Enabled = enableGrid

        tsmAddAccountRow.Enabled = enableGrid
        tsmRemoveSelectedAccountRow.Enabled = enableGrid
        tsmUpdateSelectedAccountRow.Enabled = enableGrid
        tsmGridOutput.Enabled = enableGrid
        tsmClearAccounts.Enabled = enableGrid

        tsmSaveAndReturn.Enabled = enableSave
        tsmSaveAndStay.Enabled = enableSave
        tsbSaveAndReturn.Enabled = enableSave
        tsbSaveAndStay.Enabled = enableSave

        tsbRecalculate.Enabled = enableRecalculate
        tsmRecalculate.Enabled = enableRecalculate

        ' In add mode, clearing a tab is always disabled. Otherwise it is available only while the
        ' tabs themselves are enabled.
        If Mode = DATA_FORM_MODE.ADD_MODE Then
            tsbClearSelectedTab.Enabled = False
            tsmClearSelectedTab.Enabled = False
        Else
            tsbClearSelectedTab.Enabled = TabControl1.Enabled
            tsmClearSelectedTab.Enabled = TabControl1.Enabled
        End If

    End Sub

    ''' <summary>
    ''' Each check below can only turn enableCondition off, so the tabs open only when every header
    ''' check passes.
    ''' </summary>
    Private Sub EnableTabControl()

        Dim enableCondition As Boolean = True
        Dim statusSB As New System.Text.StringBuilder

        'Enable tabcontrol only when valid warrant number
        If Not IsNumeric(txtWarrantNo.Text) Then
            enableCondition = False
        End If

        'Enable tabcontrol only when valid Social Security Number
        If Not IsNumeric(_ssnok) OrElse Replace(mskSSN.Text, "-", "", 1, -1, CompareMethod.Binary) <> _ssnok Then
            enableCondition = False
        End If

        'Enable tabcontrol only when valid warrant name
        If txtReason.Text.Trim = "" Then
            enableCondition = False
        End If

        'Enable tabcontrol only when valid Date Paid, Period End date
        If isZeroDate(qdpDatePaid.DateOnScreen) Then
            enableCondition = False
        End If
        If isZeroDate(qdpPeriodEnd.DateOnScreen) Then
            enableCondition = False
        End If

        'check the security setting and the fiscal year of the paydate.   This must be done last because
        '       the date must be valid first.
        If USERSEC_WARPYH.RestrictToLogonYear_ImmediateMode Then
            ' Runs after the date checks, so a zero Date Paid has already disabled the tabs before
            ' the fiscal year test is applied.
            If IsDateInFiscalYear(TELTANORClass.UserYear, qdpDatePaid.DateOnScreen) = False Then
                enableCondition = False
            End If
        End If

        TabControl1.Enabled = enableCondition
        ' currTab is only resynced when the tabs are enabled. While they are disabled it keeps its
        ' previous value, which GrossTextChanged still reads.
        If enableCondition Then
            If currTab <> TabControl1.SelectedIndex Then
                currTab = TabControl1.SelectedIndex
            End If
        End If
        If statusSB.Length > 0 Then
            DisplayStatus(statusSB.ToString)
        End If

        ' Same rule as in EnableButtons, repeated here because this method changes
        ' TabControl1.Enabled.
        If Mode = DATA_FORM_MODE.ADD_MODE Then
            tsbClearSelectedTab.Enabled = False
            tsmClearSelectedTab.Enabled = False
        Else
            tsbClearSelectedTab.Enabled = TabControl1.Enabled
            tsmClearSelectedTab.Enabled = TabControl1.Enabled
        End If

    End Sub

    ''' <summary>
    ''' Day 0 of the following month rolls back to the last day of mo. For example, (2024, 2)
    ''' becomes DateSerial(2024, 3, 0), which is 29 Feb, so the result is 29. For mo = 12, month 13
    ''' rolls into January of the next year, and day 0 gives 31 Dec.
    ''' </summary>
    Private Function LastDayOfMonth(yr As Integer, mo As Integer) As Integer
        Dim dayOfMonth As Integer
        Try
            dayOfMonth = DateSerial(yr, mo + 1, 0).Day
        Catch ex As Exception
            ' If DateSerial throws, for example because the year is out of range, the result falls
            ' back to 31.
            dayOfMonth = 31
        End Try
        Return dayOfMonth

    End Function

    ''' <summary>
    ''' Pads YR and MO to two digits, so month 7 becomes "07", and expands the year through
    ''' getFullYear. It then reads MTRANSCTL, which fills _MTransCtlRec. The result is True only
    ''' when the record is found and its status is "O" or "R". A missing record or any exception
    ''' leaves the result False.
    ''' </summary>
    Private Function IsValidReportingPeriod(YR As Integer, MO As Integer, ByRef msgOut As String) As Boolean
        Dim retVal As Boolean
        Try
            Dim fullYr As String = modGlobal.getFullYear(CoreRoutines.GetFixedLengthString(YR.ToString, 2, "0"c, False))
            Dim fullmo As String = CoreRoutines.GetFixedLengthString(MO.ToString, 2, "0"c, False)

            If GetMTRANSCTL(fullYr, fullmo) Then
                'only edit for open or reported. otherwise, create will happen later
                If _MTransCtlRec.MtcStatus = "O" OrElse _MTransCtlRec.MtcStatus = "R" Then
                    retVal = True
                End If
            End If
        Catch ex As Exception
            'if unable to get MTRANSCTL or MTRANSCTL not found
        End Try

        Return retVal

    End Function

    ''' <summary>
    ''' First counts the rows whose account class matches FormattedAcct through a filtered DataView.
    ''' Only when there is a match does it look the row up by primary key and report its position in
    ''' rowindex. If there is no match, rowindex keeps the caller's value, which defaults to -1. Any
    ''' exception makes the function return False.
    ''' </summary>
    Private Function AccountIsInGrid(ByVal FormattedAcct As String, Optional ByRef rowindex As Integer = -1) As Boolean
        Try
            Dim selectText As String = "colAcctClass = '" + FormattedAcct + "'"
            Dim v As New DataView(_FinancialAccountsTable, selectText, C_ACCTCLASS, DataViewRowState.CurrentRows)
            Dim cnt As Integer = v.Count
            ' Application.DoEvents lets pending window messages run between these steps, so other
            ' event handlers can execute in the middle of this lookup.
            Application.DoEvents()
            If cnt > 0 Then
                Dim d As DataRow = _FinancialAccountsTable.Rows.Find(FormattedAcct)
                Application.DoEvents()
                rowindex = _FinancialAccountsTable.Rows.IndexOf(d)
                Application.DoEvents()
            End If
            Return cnt > 0
        Catch ex As Exception
        End Try

        Return False

    End Function


#End Region

#Region "IDataForm Implementation"
#Region "Finish Populating Combo Boxes Using XDSCB"
    ''' <summary>
    ''' Runs when the control broker finishes a masterfile fetch. If pay locations were requested,
    ''' it turns the PERPAY.LOCATION masterfile into _PayLocationsDictionary. It then clears the
    ''' busy flag and marks the masterfiles as received.
    ''' </summary>
    Private Sub _XDSCB_DoneGettingMF(sender As Object) Handles _XDSCB.DoneGettingMF
        'This code only gets executed when the QSSXDSControlBroker.GetMasterfile
        ' method has been called and the DoneGettingMF event of
        ' the QSSXDSControlBroker has been raised.

        Dim YEARCONTROL_Masterfile_Request As New Dictionary(Of String, Object)

        If _requestedLocation Then
            YEARCONTROL_Masterfile_Request.Clear()
            SetupMF("PERPAY.LOCATION", "LOC1", YEARCONTROL_Masterfile_Request, "No", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            ' The dictionary is built with the server's data type and is assigned before
            ' _MasterfilesReceived is set, so code that waits on that flag finds the data already
            ' loaded.
            _PayLocationsDictionary = ReturnMFAsObjectDictionary(YEARCONTROL_Masterfile_Request, New PERPAY.LOCATION, _MySocketProxy.ServerDataType)
        End If

        __XDSBusy = False
        _MasterfilesReceived = True
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' The server is only queried when the district or year differs from the pair cached in
    ''' _StatDedDist and _StatDedYear. The combo table, however, is cleared and rebuilt from the
    ''' cached profiles on every call.
    ''' </summary>
    Private Sub PopulateStatDed(ByVal district As String, ByVal year As String)
        'This sub always populates the tab from the STAT_DED profiles and only
        'calls the server when the district or year has changed

        If _StatDedDist <> district Or _StatDedYear <> year Then
            'Find out which state code the logon year, district is mapped to
            Dim ReqBuffer As New STAT_DED_PROFILE_REQUEST_BUFFER(district, year, False, Nothing)
            ' The cache keys are updated only after the call returns. If GetLinkedStatDedProfiles
            ' throws, the old keys stay in place and the next call queries the server again.
            _CurrStatDedProfiles = GetLinkedStatDedProfiles(_HRSocketProxy, ReqBuffer, Nothing)
            _StatDedDist = district : _StatDedYear = year
        End If

        ' The rows are emptied and the combo is prepared before any rows are added. The second
        ' SetUpComboTable call below binds it once the table is filled.
        _StatDedTable.Clear()
        SetUpComboTable(_StatDedTable, True, False, 7, False, qcbStDed, False, False)

        Dim StatDedProfileRecord As DataRow
        If Not _CurrStatDedProfiles Is Nothing AndAlso _CurrStatDedProfiles.Length > 0 Then
            For Each spf As STAT_DED_PROFILE_RECORD In _CurrStatDedProfiles
                Dim StatDedProfileCode As String = spf.StatDedProfileCode
                ' Codes are trimmed and padded to six characters with spaces, so codes that differ
                ' only in trailing spaces collapse to one entry.
                StatDedProfileCode = CoreRoutines.GetFixedLengthString(Trim(spf.StatDedProfileCode), 6, " "c, True)
                Dim SelectText As String = "Value = '" & StatDedProfileCode & "'"
                Dim v As New DataView(_StatDedTable, SelectText, "Value", DataViewRowState.CurrentRows)
                ' This check skips duplicates, so each padded code appears only once even if
                ' several profiles share it.
                If v.Count = 0 Then 'i.e. if it's not already there ...
                    StatDedProfileRecord = _StatDedTable.NewRow
                    StatDedProfileRecord.Item("Value") = StatDedProfileCode
                    StatDedProfileRecord.Item("Description") = StatDedProfileCode & " - " & spf.StatDedProfileName.TrimEnd
                    _StatDedTable.Rows.Add(StatDedProfileRecord)
                End If
            Next spf
        End If

        ' The second SetUpComboTable call passes whether the table ended up empty.
        SetUpComboTable(_StatDedTable, False, _StatDedTable.Rows.Count = 0, 7, True, qcbStDed, False, False)

    End Sub

    ''' <summary>
    ''' Caches by fiscal year alone. Unlike the other loaders, the table is only cleared and rebuilt
    ''' when fy changes, so repeated calls for the same year leave the combo untouched.
    ''' </summary>
    Private Sub PopulatePayScheduleCodes(ByVal fy As String)
        If fy <> _PayScheduleCodesFY Then
            _PayScheduleCodesFY = fy

            _PaySchedCodesTable.Clear()
            _CurrPayScheduleCodes = GlobalServerCalls.GetPayScheduleCodes(_HRSocketProxy, fy)

            ' This loader and PopulatePaySchedules both bind to qcbPSch, so whichever of them ran
            ' last decides what the combo shows.
            SetUpComboTable(_PaySchedCodesTable, True, True, 7, False, qcbPSch, False, False)

            Dim PaySchedCodeRow As DataRow

            For Each P As PayScheduleCode In _CurrPayScheduleCodes
                ' Entries with no code are skipped. There is no duplicate check here, so a code
                ' returned twice appears twice.
                If Not P.Code Is Nothing Then
                    PaySchedCodeRow = _PaySchedCodesTable.NewRow
                    PaySchedCodeRow.Item("Value") = P.Code
                    PaySchedCodeRow.Item("Description") = P.Code & " - " & P.Name.TrimEnd
                    _PaySchedCodesTable.Rows.Add(PaySchedCodeRow)
                End If
            Next

            SetUpComboTable(_PaySchedCodesTable, False, False, 7, True, qcbPSch, False, False)  'PSch

        End If
    End Sub

    ''' <summary>
    ''' The district only takes part in the cache key; the server call is made with the year alone.
    ''' The table is cleared and rebuilt on every call.
    ''' </summary>
    Private Sub PopulatePaySchedules(ByVal district As String, ByVal year As String)
        If _PaySchedDist <> district Or _PaySchedYear <> year Then
            _CurrPaySchedules = CallForPaySchedules(_HRSocketProxy, year, "")

            _PaySchedDist = district : _PaySchedYear = year
        End If
        _PaySchedTable.Clear()
        SetUpComboTable(_PaySchedTable, True, True, 7, False, qcbPSch, False, False)

        Dim PaySchedYes As DataRow
        If Not _CurrPaySchedules Is Nothing AndAlso _CurrPaySchedules.Length > 0 Then
            For Each p As M_PAY_SCHEDULE In _CurrPaySchedules
                ' Schedules with no district number are skipped. The class is trimmed and padded
                ' to six characters, and the DataView check keeps each padded class only once.
                If Not p.MpsDiNo Is Nothing Then
                    Dim PaySchedText As String = p.MpsClass.Trim
                    PaySchedText = CoreRoutines.GetFixedLengthString(PaySchedText, 6, " "c, True)
                    Dim SelectText As String = "Value = '" & PaySchedText & "'"
                    Dim v As New DataView(_PaySchedTable, SelectText, "Value", DataViewRowState.CurrentRows)
                    If v.Count = 0 Then 'i.e. if it's not already there ...
                        PaySchedYes = _PaySchedTable.NewRow
                        PaySchedYes.Item("Value") = PaySchedText
                        PaySchedYes.Item("Description") = PaySchedText & " - " & p.MpsPaySched.TrimEnd
                        _PaySchedTable.Rows.Add(PaySchedYes)
                    End If
                End If
            Next
        End If
        SetUpComboTable(_PaySchedTable, False, False, 7, True, qcbPSch, False, False)  'PSch

    End Sub

#Region "Dynamically Populated CQ Tables (Active Resource)"
    ''' <summary>
    ''' Assigning PayTypes always calls LoadPayTypes, including when the empty array from a failed
    ''' fetch is assigned.
    ''' </summary>
    Public Property PayTypes() As TELTANORSystem.Databases.PERPAY.M_PAY_TYPE()
        Get
            Return _PayTypes
        End Get
        Set(ByVal value As TELTANORSystem.Databases.PERPAY.M_PAY_TYPE())
            _PayTypes = value
            LoadPayTypes()
        End Set
    End Property
    ''' <summary>
    ''' Does nothing while the form is closing. Otherwise it fetches pay types only when the
    ''' district and fiscal year, concatenated together, differ from the pair last loaded
    ''' successfully.
    ''' </summary>
    Private Sub PopulatePayTypes()
        If Not _FormIsClosing Then
            If _PayTypesDiFY <> CurrDist & CurrFY Then
                Try
                    PayTypes = CallForPayTypes(_HRSocketProxy, CurrDist, CurrFY)
                    _PayTypesDiFY = CurrDist & CurrFY
                Catch ex As Exception
                    ' On failure an empty array is loaded, so LoadPayTypes still runs.
                    ' _PayTypesDiFY is left unchanged, so the next call tries the fetch again.
                    PayTypes = New TELTANORSystem.Databases.PERPAY.M_PAY_TYPE() {}
                End Try
            End If
        End If
    End Sub
#End Region
#End Region

#End Region

End Class
