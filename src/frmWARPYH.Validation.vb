' Validates the data-entry steps of this form before the user moves on: each tab's required
' fields, the reporting-period control record, and one financial account line. It also confirms an
' SSN in the employee and payroll files and loads pay locations through an XDS master-file
' request. `GetMTRANSCTL` fills the shared `_MTransCtlRec`, which both `ValidateTab` and
' `ValidateFinancialAccount` read right after calling it. `IsCaliforniaRet` decides whether the
' extra California retirement fields are required. `SynchronizeMasterFiles` uses the `__XDSBusy`
' flag so that only one master-file request runs at a time, pumping window messages while it
' waits.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.Databases.PERMAST
Imports TELTANORSystem.Databases.RETSYS
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem
Imports System.Text


Partial Public Class frmWARPYH
    Inherits System.Windows.Forms.Form
    Implements IDataForm

#Region "Private Members"

#End Region
#Region "Form Event Subs"
    ''' <summary>
    ''' Checks the tab whose index is passed in (0 create/retirement, 1 financial accounts, 2
    ''' review, 3 tax) and shows the first problem in the status line. Any index not handled below,
    ''' and any tab that passes its checks, falls through to the final Return True.
    ''' </summary>
    Private Function ValidateTab(tab As Integer) As Boolean
        Select Case tab
            Case 0
                ' The whole Create section is checked only when the California retirement format
                ' applies and the user asked for retirement records; otherwise the tab passes at
                ' once.
                If Not IsCaliforniaRet() Then Return True
                If Not qchkCreateRetirementRecords.Checked Then Return True
                Dim ryr As String = txtDefaultReportingYear.Text.Trim
                Dim rmo As String = txtDefaultReportingMonth.Text.Trim
                Dim dt1 As Date = qdpSTRSServicePeriodBegin.DateOnScreen
                Dim dt2 As Date = qdpSTRSServicePeriodEnd.DateOnScreen
                Dim pers As String = qtbPERSServicePeriod.Text.Trim
                ' All five values must be present: year, month and PERS period must be numeric,
                ' and neither STRS date picker may hold a zero date.
                If Not IsNumeric(ryr) OrElse Not IsNumeric(rmo) OrElse isZeroDate(dt1) OrElse isZeroDate(dt2) OrElse Not IsNumeric(pers) Then
                    DisplayStatus("All items in the Create section are required if 'Create Retirement Records' is checked")
                    Return False
                End If
                ' Year and month are fixed to two characters with '0' as the fill character and
                ' written back, so the screen shows the same value that is later used for the
                ' period lookup.
                ryr = GetFixedLengthString(ryr.Trim, 2, "0"c, False)
                txtDefaultReportingYear.Text = ryr
                rmo = GetFixedLengthString(rmo.Trim, 2, "0"c, False)
                txtDefaultReportingMonth.Text = rmo
                ' The PERS period is MMYY, so it needs at least four characters before the month
                ' digits can be read. Only the first two characters are range-checked, so "0724"
                ' passes and "1324" fails.
                If pers.Length < 4 Then
                    DisplayStatus("Please check the Default PERS Service Period.  Format is MMYY")
                    Return False
                End If
                If CInt(pers.Substring(0, 2)) < 1 OrElse CInt(pers.Substring(0, 2)) > 12 Then
                    DisplayStatus("Please check the Default PERS Service Period.  Format is MMYY")
                    Return False
                End If
                ' Reporting months run from 1 to 13, not 1 to 12, here and in
                ' ValidateFinancialAccount.
                If CInt(rmo) < 1 OrElse CInt(rmo) > 13 Then
                    DisplayStatus("Enter a valid reporting month (1 - 13)")
                    Return False
                End If
                ' The two dates are compared only after both were confirmed non-zero above.
                If dt2 < dt1 Then
                    DisplayStatus("Default STRS Service Period End date cannot be earlier than Begin Date")
                    Return False
                End If
                ' A True result means the lookup ran and `_MTransCtlRec` now holds the period's
                ' control record. A Nothing status means no control exists, "C" means closed, and
                ' any other status lets the tab pass.
                If GetMTRANSCTL(ryr, rmo) Then
                    If _MTransCtlRec.MtcStatus Is Nothing Then
                        DisplayStatus("Reporting Period control not established")
                        Return False
                    ElseIf _MTransCtlRec.MtcStatus = "C" Then
                        DisplayStatus("The Reporting period is closed")
                        Return False
                    End If
                Else
                    DisplayStatus("Could not validate the Reporting period")
                    Return False
                End If
            Case 1
                ' The pay amounts step depends on at least one row already in the financial
                ' accounts grid.
                If qgFinancialAccounts.RowCount = 0 Then
                    DisplayStatus("At least one account line is needed before selecting Pay Amounts")
                    Return False
                End If
            Case 2 'Review tab, nothing to do here.
                Return True
            Case 3
                ' Only the tax calc type is required on the tax tab; the other fields on that tab
                ' are not checked.
                If qcbTaxCalcType.SelectedValue Is Nothing Then
                    DisplayStatus("Tax Calc Type is required")
                    Return False
                End If
        End Select
        Return True
    End Function
    ''' <summary>
    ''' Builds the employee number from `CurrDist` plus the SSN fixed to ten characters with '0'
    ''' fill, then fetches that employee. A record is accepted only if its SSN string equals the
    ''' input exactly. `nameout` is assigned only on success and keeps its earlier value otherwise.
    ''' </summary>
    Private Function EmployeeExists(ByVal ssn As String, ByRef nameout As String) As Boolean
        If Not IsNumeric(ssn) Then Return False
        ' This status text is not cleared here; the caller's next `DisplayStatus` replaces it.
        DisplayStatus("Verifying Employee ...")
        Dim empnum As String = CurrDist & GetFixedLengthString(ssn, 10, "0"c, False)
        Dim emp = Employee.GetEmployee(_HRSocketProxy, empnum)
        If emp Is Nothing Then
            Return False
        ElseIf emp.SSN <> ssn Then
            Return False
        End If
        nameout = Employee.getDisplayedName(emp)
        Return True
    End Function
    ''' <summary>
    ''' Looks up the payroll master record for the district and padded SSN. A `PpmSsn` of 0 means
    ''' the employee is not in payroll.
    ''' </summary>
    Private Function EmployeeExistsInPayroll(ByVal ssn As String) As Boolean
        If Not IsNumeric(ssn) Then Return False
        Dim mypayrollmaster = GlobalServerCalls.GetPayrollMaster(_HRSocketProxy, CurrDist, GetFixedLengthString(ssn, 10, "0"c, False))
        If mypayrollmaster.PpmSsn = 0 Then 'Employee doesn't exist in payroll subsystem
            Return False
        ElseIf mypayrollmaster.PpmSsn <> CInt(ssn) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Waits for any running XDS request to finish, then claims `__XDSBusy` and registers `_XDSCB`.
    ''' It requests the PERPAY.LOCATION master file only when `_PayLocationsDictionary` is still
    ''' empty. `_requestedLocation` records whether that file was asked for.
    ''' </summary>
    Private Sub SynchronizeMasterFiles()
        ' `Application.DoEvents` keeps the UI responsive while this loop spins, but it can also
        ' let other event handlers run inside this wait.
        Do While __XDSBusy
            Application.DoEvents()
        Loop
        __XDSBusy = True
        'The callback object does not change over time, so we only have to set it once.
        RegisterXDSCallBack(_XDSCB)  'This is the call back that will handle our response.
        Dim _makerequest As Boolean = False
        If _PayLocationsDictionary.Count = 0 Then
            _requestedLocation = True
            QSSXDSProxy.ADDMF("PERPAY.LOCATION", " ")
            _makerequest = True
        Else
            _requestedLocation = False
        End If
        ' When a request is sent, this method blocks until `_MasterfilesReceived` turns True and
        ' does not clear `__XDSBusy` itself. When nothing was requested, it releases the flag
        ' right away.
        If _makerequest Then
            ' Reset before the request goes out, so the wait loop cannot exit on a True left over
            ' from an earlier request.
            _MasterfilesReceived = False
            QSSXDSProxy.GetRequestedMF() 'Call the service to get the requested master files.
            Do Until _MasterfilesReceived
                Application.DoEvents()
            Loop
        Else
            __XDSBusy = False
        End If
    End Sub
    ''' <summary>
    ''' Copies the account line fields into `params` and checks them in a fixed order. General
    ''' errors collect in `sb`; California-only missing fields collect in `sb2`. The
    ''' reporting-period lookup runs only if both are still empty, and the server is asked to
    ''' validate only if no local error remains. Any exception, including a failed `CDec` or `CInt`
    ''' conversion, is shown in the status line and returns False.
    ''' </summary>
    Private Function ValidateFinancialAccount() As Boolean
        Try
            Dim params As New GlobalServerCalls.ValidatePayAccountParms
            Dim sb As New System.Text.StringBuilder
            Dim sb2 As New System.Text.StringBuilder
            Dim CaRetReq As String = "CA Ret requires: "
            DisplayStatus("")
            ' Every check sets this only while it is still Nothing, so focus goes to the first
            ' failing field in check order, not the last.
            Dim CtlToFocusOn As Control
            With params
                .AcctClass = qacFinancialAccounts.ClipText
                If .AcctClass.Trim = "" Then
                    sb.Append("Account Class is required.  ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = qacFinancialAccounts
                End If
                .Rate = qmbRate.FormattedValue
                If .Rate.Trim = "" Then
                    sb.Append("Rate is required.  ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = qmbRate
                End If
                If qcbRT.SelectedValue Is Nothing Then
                    .RateType = ""
                Else
                    .RateType = qcbRT.SelectedValue.ToString
                End If
                If .RateType.Trim = "" Then
                    sb.Append("Rate Type (RT) is required.  ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = qcbRT
                End If
                .Units = qmbUnits.FormattedValue
                If Trim(.Units) = "" Then
                    sb.Append("Units is required.  ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = qmbUnits
                Else
                    ' Hourly (H) and daily (D) rate types accept 0.01 to 999.99 units, and a lump
                    ' sum (L) must be exactly 1. Units that are not numeric raise an exception
                    ' here, which the outer Catch handles.
                    If .RateType = "H" OrElse .RateType = "D" Then
                        If CDec(.Units) < 0.01 OrElse CDec(.Units) > 999.99 Then
                            sb.Append("Hourly or Daily rate type needs a units value from .01 to 999.99.  ")
                            If CtlToFocusOn Is Nothing Then CtlToFocusOn = qmbUnits
                        End If
                    End If
                    If .RateType = "L" AndAlso CDec(.Units) <> 1.0 Then
                        sb.Append("Lump Sum Payment must have units = 1.00.  ")
                        If CtlToFocusOn Is Nothing Then CtlToFocusOn = qmbUnits
                    End If
                End If
                If qcbPayType.SelectedValue Is Nothing Then
                    .PayType = ""
                    sb.Append("Pay Type is required.  ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = qcbPayType
                Else
                    .PayType = qcbPayType.SelectedValue.ToString
                End If
                If qcbStDed.SelectedValue Is Nothing Then
                    .StaDed = ""
                    sb.Append("Statutory Deduction Profile required.  ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = qcbStDed
                Else
                    .StaDed = qcbStDed.SelectedValue.ToString
                End If
                ' Pay Schedule is optional unless the California retirement format applies; in
                ' that case a missing value is added to the `sb2` list.
                If qcbPSch.SelectedValue Is Nothing Then
                    .PaySched = ""
                    If IsCaliforniaRet() Then
                        sb2.Append("Pay Schedule, ")
                        If CtlToFocusOn Is Nothing Then CtlToFocusOn = qcbPSch
                    End If
                Else
                    .PaySched = qcbPSch.SelectedValue.ToString
                End If
                .RetBase = qmbRetBase.FormattedValue
                If .RetBase.Trim = "" Then
                    sb.Append("Retirement Base is required.  ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = qmbRetBase
                End If
                .AC = qtbAC.Text.Trim
                If IsNumeric(.AC) Then 'Here it is 'numeric' and not 'empty'
                    ' Numeric AC, PC and CC values are fixed to two characters with '0' fill
                    ' before the empty and numeric checks, and the result is written back to the
                    ' box.
                    .AC = GetFixedLengthString(.AC.Trim, 2, "0"c, False)
                    qtbAC.Text = .AC
                End If
                If .AC.Trim = "" AndAlso IsCaliforniaRet() Then
                    sb2.Append("AC, ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbAC
                End If
                If .AC.Trim <> "" AndAlso Not IsNumeric(.AC.Trim) Then
                    sb.Append("AC must be numeric.  ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbAC
                End If
                .PC = qtbPC.Text.Trim
                If IsNumeric(.PC) Then
                    .PC = GetFixedLengthString(.PC.Trim, 2, "0"c, False)
                    qtbPC.Text = .PC
                End If
                If .PC.Trim = "" AndAlso IsCaliforniaRet() Then
                    sb2.Append("PC, ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbPC
                End If
                If .PC.Trim <> "" AndAlso Not IsNumeric(.PC.Trim) Then
                    sb.Append("PC must be numeric.  ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbPC
                End If
                .CC = qtbCC.Text.Trim
                If IsNumeric(.CC) Then
                    .CC = GetFixedLengthString(.CC.Trim, 2, "0"c, False)
                    qtbCC.Text = .CC
                End If
                If .CC.Trim = "" AndAlso IsCaliforniaRet() Then
                    sb2.Append("CC, ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbCC
                End If
                If .CC.Trim <> "" AndAlso Not IsNumeric(.CC.Trim) Then
                    sb.Append("CC must be numeric.  ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbCC
                End If
                .RptMo = qtbRptMo.Text.Trim
                If IsNumeric(.RptMo) Then
                    .RptMo = GetFixedLengthString(.RptMo, 2, "0"c, False)
                    qtbRptMo.Text = .RptMo
                End If
                ' Under California retirement, a blank or non-numeric Rpt Mo counts as missing and
                ' goes to `sb2`. Otherwise a numeric Rpt Mo is still range-checked against 1 to
                ' 13, but a blank one is allowed.
                If IsCaliforniaRet() Then '11/16/2008
                    If Not IsNumeric(.RptMo) Then
                        sb2.Append("Rpt Mo, ")
                        If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbRptMo
                    ElseIf CInt(.RptMo) < 1 Then
                        sb.Append("Rpt Mo is out of range.  ")
                        If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbRptMo
                    ElseIf CInt(.RptMo) > 13 Then
                        sb.Append("Rpt Mo is out of range (1 - 13).  ")
                        If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbRptMo
                    End If
                ElseIf IsNumeric(.RptMo) Then
                    If CInt(.RptMo) < 1 OrElse CInt(.RptMo) > 13 Then
                        sb.Append("Rpt Mo is out of range (1 - 13).  ")
                        If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbRptMo
                    End If
                End If
                .RptYr = qtbRptYr.Text.Trim
                If IsNumeric(.RptYr) Then
                    .RptYr = GetFixedLengthString(.RptYr, 2, "0"c, False)
                    qtbRptYr.Text = .RptYr
                End If
                If IsCaliforniaRet() Then '11/16/2008
                    If Not IsNumeric(.RptYr) Then
                        sb2.Append("Rpt Yr, ")
                        If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbRptYr
                    ElseIf CInt(.RptYr) < 0 OrElse CInt(.RptYr) > 99 Then
                        sb.Append("Rpt Yr is out of range.  ")
                        If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbRptYr
                    End If
                ElseIf IsNumeric(.RptYr) Then
                    If CInt(.RptYr) < 0 OrElse CInt(.RptYr) > 99 Then
                        sb.Append("Rpt Yr is out of range.  ")
                        If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbRptYr
                    End If
                End If
                ' `AndAlso` short-circuits, so `GetMTRANSCTL` is called only when no other error
                ' was found and both period parts are numeric. A failed lookup adds no message.
                If sb.Length = 0 AndAlso sb2.Length = 0 AndAlso _
                    IsNumeric(.RptYr) AndAlso IsNumeric(.RptMo) AndAlso _
                    GetMTRANSCTL(.RptYr, .RptMo) Then
                    If _MTransCtlRec.MtcStatus Is Nothing Then
                        sb.Append("Reporting Period control not established.  ")
                        If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbRptYr
                    ElseIf _MTransCtlRec.MtcStatus = "C" Then
                        sb.Append("The Reporting period is closed.  ")
                        If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbRptYr
                    End If
                End If
                ' Dashes are removed from the masked text, so "123-45-6789" becomes "123456789".
                ' After that the value must be numeric and exactly nine characters long.
                .SSN = Replace(mskSSN.Text, "-", "")
                If Trim(.SSN) = "" Then
                    sb.Append("SSN is required.  ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = mskSSN
                ElseIf Not IsNumeric(.SSN) Then
                    sb.Append("SSN must be numeric.  ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = mskSSN
                ElseIf Trim(.SSN).Length <> 9 Then
                    sb.Append("Invalid SSN.  ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = mskSSN
                End If
                .CreateRetFlag = IIf(qchkCreateRetirementRecords.Checked, "Y", "N").ToString
                ' W-Sch is required only for California retirement. In every other case, a numeric
                ' value is fixed to four characters with '0' fill, and a blank one stays blank.
                If qtbWSch.Text.Trim = "" AndAlso IsCaliforniaRet() Then
                    sb2.Append("W-Sch, ")
                    If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbWSch
                Else
                    If IsNumeric(qtbWSch.Text) Then
                        qtbWSch.Text = GetFixedLengthString(qtbWSch.Text.Trim, 4, "0"c, False)
                    End If
                End If
            End With
            ' SUI is required in all cases; a blank selection counts as missing the same as no
            ' selection.
            If qcbSUI.SelectedValue Is Nothing OrElse Trim(qcbSUI.SelectedValue.ToString) = "" Then
                sb.Append("SUI is required.  ")
                If CtlToFocusOn Is Nothing Then CtlToFocusOn = qcbSUI
            End If
            ' Reads AC back from the text box, which already holds the padded value. An AC above
            ' 30 takes STRS-style MMDDYY service dates. An AC of 30 or less takes a PERS-style
            ' MMYY begin period and no end date. A blank or non-numeric AC skips service period
            ' checks entirely.
            Dim _AC As String = qtbAC.Text.Trim
            Dim _SvcBegin As String = qtbSvcBegin.Text.Trim
            Dim _SvcEnd As String = qtbSvcEnd.Text.Trim
            Dim ServicePeriodBegin As Date
            Dim ServicePeriodEnd As Date
            If IsNumeric(_AC) Then 'Does not account for blank since IsNumeric('') returns false
                If CInt(_AC) > 30 Then
                    ' A blank Svc Begin takes the STRS begin date picker's value, formatted as
                    ' MMddyy, and that value is then validated like typed input.
                    If _SvcBegin = "" Then
                        ServicePeriodBegin = qdpSTRSServicePeriodBegin.DateOnScreen
                        _SvcBegin = Format(ServicePeriodBegin, "MMddyy")
                    End If
                    If IsNumeric(_SvcBegin) Then
                        ' Only the length floor is checked, so for a longer value only the first
                        ' six characters are read.
                        If _SvcBegin.Length < 6 Then
                            sb.Append("If AC > 30 Svc Begin format is MMDDYY.  ")
                            If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbSvcBegin
                        ElseIf CInt(Mid(_SvcBegin, 1, 2)) < 1 OrElse CInt(Mid(_SvcBegin, 1, 2)) > 12 Then
                            sb.Append("If AC > 30 Svc Begin format is MMDDYY.  ")
                            If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbSvcBegin
                        Else
                            ' The digits are read as month (1-2), day (3-4) and year (5-6), so for
                            ' "123124" the month is 12, the day 31 and the year 24. The day must
                            ' fall between 1 and `LastDayOfMonth` for that year and month.
                            Dim Ldom As Integer = LastDayOfMonth(CInt(Mid(_SvcBegin, 5, 2)), CInt(Mid(_SvcBegin, 1, 2)))
                            If CInt(Mid(_SvcBegin, 3, 2)) < 1 OrElse CInt(Mid(_SvcBegin, 3, 2)) > Ldom Then
                                sb.Append("If AC > 30 Svc Begin format is MMDDYY.  ")
                                If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbSvcBegin
                            Else
                                ServicePeriodBegin = DateSerial(CInt(Mid(_SvcBegin, 5, 2)), CInt(Mid(_SvcBegin, 1, 2)), CInt(Mid(_SvcBegin, 3, 2)))
                            End If
                        End If
                    Else
                        sb.Append("If AC > 30 Svc Begin format is MMDDYY.  ")
                        If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbSvcBegin
                    End If
                    If _SvcEnd = "" Then
                        ServicePeriodEnd = qdpSTRSServicePeriodEnd.DateOnScreen
                        _SvcEnd = Format(ServicePeriodEnd, "MMddyy")
                    End If
                    If IsNumeric(_SvcEnd) Then
                        If _SvcEnd.Length < 6 Then
                            sb.Append("If AC > 30 Svc End format is MMDDYY.  ")
                            If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbSvcEnd
                        ElseIf CInt(Mid(_SvcEnd, 1, 2)) < 1 OrElse CInt(Mid(_SvcEnd, 1, 2)) > 12 Then
                            sb.Append("If AC > 30 Svc End format is MMDDYY.  ")
                            If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbSvcEnd
                        Else
                            Dim Ldom As Integer = LastDayOfMonth(CInt(Mid(_SvcEnd, 5, 2)), CInt(Mid(_SvcEnd, 1, 2)))
                            If CInt(Mid(_SvcEnd, 3, 2)) < 1 OrElse CInt(Mid(_SvcEnd, 3, 2)) > Ldom Then
                                sb.Append("If AC > 30 Svc End format is MMDDYY.  ")
                                If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbSvcEnd
                            Else
                                ServicePeriodEnd = DateSerial(CInt(Mid(_SvcEnd, 5, 2)), CInt(Mid(_SvcEnd, 1, 2)), CInt(Mid(_SvcEnd, 3, 2)))
                            End If
                        End If
                    Else
                        sb.Append("If AC > 30 Svc End format is MMDDYY.  ")
                        If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbSvcEnd
                    End If
                    ' Begin and end are compared only when both hold a date, either parsed from
                    ' the text or taken from the date pickers.
                    If Not isZeroDate(ServicePeriodBegin) AndAlso Not isZeroDate(ServicePeriodEnd) Then
                        If ServicePeriodEnd < ServicePeriodBegin Then
                            sb.Append("Svc End cannot be earlier than Svc Begin.  ")
                            If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbSvcEnd
                        End If
                    End If
                Else
                    ' For AC 30 or less, a blank Svc Begin defaults to the PERS service period. A
                    ' numeric value must be exactly four characters with a month from 01 to 12. A
                    ' value that is still blank after the default is accepted.
                    If _SvcBegin = "" Then
                        _SvcBegin = CStr(qtbPERSServicePeriod.Text)
                    End If
                    If IsNumeric(_SvcBegin) Then
                        If _SvcBegin.Length < 4 OrElse _SvcBegin.Length > 4 Then
                            sb.Append("If AC <= 30 Svc Begin format is MMYY.  ")
                            If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbSvcBegin
                        ElseIf CInt(Mid(_SvcBegin, 1, 2)) < 1 OrElse CInt(Mid(_SvcBegin, 1, 2)) > 12 Then
                            sb.Append("If AC <= 30 Svc Begin format is MMYY.  ")
                            If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbSvcBegin
                        End If
                    ElseIf _SvcBegin <> "" Then
                        sb.Append("If AC <= 30 Svc Begin format is MMYY.  ")
                        If CtlToFocusOn Is Nothing Then CtlToFocusOn = qtbSvcBegin
                    End If
                    _SvcEnd = "" 'If AC <= 30 then PERS Service Period End is not used
                End If
                ' The normalized values, including defaults taken from the Create section, are
                ' written back to the boxes only when AC was numeric.
                qtbSvcBegin.Text = _SvcBegin
                qtbSvcEnd.Text = _SvcEnd
            End If
            ' Twin is normalized so that any entry other than y or Y becomes "N".
            If qtbTwin.Text.Trim.ToUpper = "Y" Then
                qtbTwin.Text = "Y"
            Else
                qtbTwin.Text = "N"
            End If
            ' The California list comes after the general messages. Its trailing ", " is trimmed,
            ' so "AC, PC, " is shown as "CA Ret requires: AC, PC".
            If sb2.Length > 0 Then
                sb.Append(CaRetReq)
                sb.Append(sb2.ToString.TrimEnd(" "c).TrimEnd(","c))
            End If
            If sb.Length > 0 Then
                DisplayStatus(sb.ToString)
                If CtlToFocusOn IsNot Nothing Then
                    ' A failure to move focus is ignored so that the validation result still comes
                    ' back as False.
                    Try
                        CtlToFocusOn.Focus()
                    Catch ex As Exception

                    End Try
                End If
                Return False
            Else
                ' Server-side validation uses `_MySocketProxy`, not the `_HRSocketProxy` used for
                ' the employee lookups. When the server rejects the line, its message goes to both
                ' the status line and a dialog, and focus moves to the next control on the
                ' financial accounts tab.
                Dim tempAccount = GlobalServerCalls.ValidatePayAcct(_MySocketProxy, params)
                If Not tempAccount.IsValid Then
                    DisplayStatus(tempAccount.ErrorMessage)
                    MessageBox.Show(tempAccount.ErrorMessage, _
                                               "Validate Financial Account",
                                               MessageBoxButtons.OK,
                                               MessageBoxIcon.Exclamation,
                                               MessageBoxDefaultButton.Button1, _
                                               "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore",
                                               0,
                                               Nothing,
                                               ContentAlignment.TopLeft)
                    Try
                        tpFinancialAccounts.SelectNextControl(tpFinancialAccounts, True, True, True, False)
                    Catch ex As Exception

                    End Try
                    Return False
                Else
                    Return True
                End If
            End If
        Catch ex As Exception
            DisplayStatus(ex.Message)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' True only when the format code `jcw_cpirfmt` is "00" or "05" and `new_ca_ret_flag` is "Y".
    ''' Both values are read from `_initwarr` on every call.
    ''' </summary>
    Private Function IsCaliforniaRet() As Boolean
        Return (_initwarr.jcw_cpirfmt = "00" OrElse _initwarr.jcw_cpirfmt = "05") AndAlso _initwarr.new_ca_ret_flag = "Y"
    End Function
#End Region
End Class
