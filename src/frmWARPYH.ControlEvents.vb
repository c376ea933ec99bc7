' Handles events for the warrant form's controls and keeps its tabs and status line in step with
' what the user enters. The warrant-number and SSN checks cache the last accepted value in _wrnook
' and _ssnok, so a lookup is repeated only when the text changes. Pressing Enter clears that cache
' and runs the same validation directly. The volunteer-deduction helpers read and write
' _VDSelectedTable, which backs qgVDSelected, and renumber the grid's row headers whenever rows
' are added or removed. Tab switching checks the earlier tabs first, and entering the pay amounts
' tab recalculates its values.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports TELTANORSystem
Imports TELTANORSystem.Constants
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines

Imports NORVELOR.frmWARPYH

Partial Public Class frmWARPYH
    Inherits System.Windows.Forms.Form

#Region "Volunteer Deds Tab"
    ''' <summary>
    ''' Counts rows of _VDSelectedTable whose code matches vdcode, using a row filter. If one
    ''' matches, looks it up by primary key and returns its position through rowindex. rowindex
    ''' keeps the caller's value when nothing matches. Any exception, including a Find on a table
    ''' with no primary key, is swallowed and the result is False.
    ''' </summary>
    Private Function VolDedIsInGrid(vdcode As String, Optional ByRef rowindex As Integer = -1) As Boolean
        Try
            Dim sel As String = "colVDCode = '" & vdcode & "'"
            Dim dv As New DataView(_VDSelectedTable, sel, C_VDCODE, DataViewRowState.CurrentRows)
            Dim n As Integer = dv.Count
            Application.DoEvents()
            If n > 0 Then
                Dim currRow As DataRow = _VDSelectedTable.Rows.Find(vdcode)
                Application.DoEvents()
                rowindex = _VDSelectedTable.Rows.IndexOf(currRow)
                Application.DoEvents()
            End If
            Return n > 0

        Catch ex As Exception

        End Try
        Return False

    End Function

    ''' <summary>
    ''' Builds a detached row from the entry controls; the caller still has to add it to
    ''' _VDSelectedTable. The amounts are stored as the controls' formatted strings. With no
    ''' deduction selected, the row is built with empty code, name and abbreviation.
    ''' </summary>
    Private Function MakeVDDataRow() As DataRow
        Dim r As DataRow = Nothing
        'format the amounts (do we really need to since they are from maskedit controls)
        'get values from controls

        Dim VDCode As String = ""
        Dim VDName As String = ""
        Dim VDAbbr As String = ""
        'empty lines are possible, don't exit - main program selects first volded indoc.

        Dim VDEEAmount As String = qmbEE1.FormattedValue
        Dim VDERAmount As String = qmbER1.FormattedValue
        Dim VDSubj As String = qcbSubjVD.SelectedValue.ToString

        If qcbVolDed.SelectedValue Is Nothing Then
            VDCode = ""
            VDName = ""
            VDAbbr = ""
        Else
            VDCode = qcbVolDed.SelectedValue.ToString
            ' The selected code must exist in _VolDedTable; otherwise Nothing is returned and no
            ' row is built.
            Dim sel As String = "Value = '" & VDCode & "'"
            Dim dv As New DataView(_VolDedTable, sel, "Value", DataViewRowState.CurrentRows)
            If dv.Count = 0 Then
                Return Nothing
            Else
                ' Mid starts at the 10th character, so a 12-character Description yields its last
                ' 3 characters.
                VDName = Mid(dv.Item(0).Row.Item("Description").ToString, 10)
                VDAbbr = dv.Item(0).Row.Item("Tag").ToString
            End If
        End If

        ' A failure while filling the row is ignored, so the returned row may be Nothing or only
        ' partly filled.
        Try


            r = _VDSelectedTable.NewRow
            r.Item(C_VDCODE) = VDCode
            r.Item(C_VDNAME) = VDName
            r.Item(C_VDABBR) = VDAbbr
            r.Item(C_VDEEAMOUNT) = VDEEAmount
            r.Item(C_VDERAMOUNT) = VDERAmount
            r.Item(C_VDS1) = VDSubj
        Catch ex As Exception

        End Try
        Return r

    End Function

    ''' <summary>
    ''' Sums both amount columns over every row and writes the totals to the total boxes.
    ''' Decimal.TryParse leaves 0 for text it cannot parse, so rows holding "10.00" and "abc" give a
    ''' total of 10.
    ''' </summary>
    Private Sub UpdateVDTotal()
        Dim ee As Decimal
        Dim er As Decimal
        Dim amt As Decimal
        Dim amt2 As Decimal
        'update the total
        With _VDSelectedTable
            For Each r As DataRow In .Rows
                Decimal.TryParse(r.Item(C_VDEEAMOUNT).ToString, amt)
                ee = ee + amt
                Decimal.TryParse(r.Item(C_VDERAMOUNT).ToString, amt2)
                er = er + amt2
            Next
        End With
        qmbEETotal.ClipText = ee.ToString
        qmbERTotal.ClipText = er.ToString

    End Sub

    ''' <summary>
    ''' Sets row header text 1, 2, 3 and so on for the first 48 rows and blanks the header for any
    ''' row after that. It is called after each add or remove so the numbers never show gaps.
    ''' </summary>
    Private Sub RenumberLinesVD()
        Try
            With qgVDSelected
                Dim n As Integer
                For n = 0 To .Rows.Count - 1
                    If n < 48 Then
                        .Rows(n).HeaderCell.Value = (n + 1).ToString
                    Else
                        .Rows(n).HeaderCell.Value = ""
                    End If

                Next
            End With
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Dispatches on the clicked menu item's Name, so items that are not ToolStripMenuItem are
    ''' ignored.
    ''' </summary>
    Private Sub cmsVolDeds_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsVolDeds.ItemClicked

        Dim m As ToolStripMenuItem = TryCast(e.ClickedItem, ToolStripMenuItem)

        If m IsNot Nothing Then
            Dim n As String = m.Name
            Select Case n
                Case tsmVDDeleteRow.Name
                    RemoveSelectedAccountRow()

                Case tsmVDEditRow.Name
                    ShowVDRowDetails()

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Copies the current grid row back into the entry controls for editing. It takes the grid row
    ''' index as the index into _VDSelectedTable.Rows, so the grid must show the table's rows in the
    ''' same order.
    ''' </summary>
    Private Sub ShowVDRowDetails()
        If qgVDSelected.CurrentCell Is Nothing Then Exit Sub
        Dim rownum As Integer = qgVDSelected.CurrentCell.RowIndex
        With _VDSelectedTable.Rows(rownum)
            Dim vdcode As String = .Item(C_VDCODE).ToString
            Dim VDName As String = .Item(C_VDNAME).ToString
            Dim VDAbbr As String = .Item(C_VDABBR).ToString
            Dim VDEEAmount As String = .Item(C_VDEEAMOUNT).ToString
            Dim VDERAmount As String = .Item(C_VDERAMOUNT).ToString

            Dim VDS1 As String = .Item(C_VDS1).ToString

#Disable Warning BC42016 ' Conversion from 'Object' to 'String' implicit conversion.
            modGlobal.SelectItemByDataRow(qcbVolDed, vdcode, "Value", -1)
#Enable Warning BC42016 ' Conversion from 'Object' to 'String' implicit conversion.
            qmbEE1.FormattedValue = VDEEAmount
            qmbER1.FormattedValue = VDERAmount
            qcbSubjVD.SelectedValue = VDS1

        End With

    End Sub

    ''' <summary>
    ''' An empty handler still counts as handling the event, so the grid's default data-error dialog
    ''' is never shown.
    ''' </summary>
    Private Sub qgVDSelected_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles qgVDSelected.DataError

    End Sub

    Private Sub qgVDSelected_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles qgVDSelected.KeyUp
        If qgVDSelected.CurrentCell Is Nothing Then Exit Sub
        If e.KeyCode = Keys.Delete Then
            RemoveSelectedAccountRow()
        End If
    End Sub

    ''' <summary>
    ''' Renumbering after every add keeps the header numbers current while rows are being loaded or
    ''' appended.
    ''' </summary>
    Private Sub qgVDSelected_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles qgVDSelected.RowsAdded
        Try
            RenumberLinesVD()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub qgVDSelected_RowsRemoved(sender As Object, e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles qgVDSelected.RowsRemoved
        Try
            RenumberLinesVD()
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "Events"

#Region "Event procedures"
    ''' <summary>
    ''' Enter forces a fresh availability check: clearing _wrnook makes the validation skip its
    ''' cache. The Cancel value set by the validation is not read here, so focus stays where it is.
    ''' </summary>
    Private Sub txtWarrantNo_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtWarrantNo.KeyUp

        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            Dim Cancel As Boolean
            Dim eventArgs As New System.ComponentModel.CancelEventArgs(Cancel)
            _wrnook = ""
            txtWarrantNo_Validating(sender, eventArgs)
        End If

    End Sub

    ''' <summary>
    ''' In no-data mode, or with a blank entry, nothing is checked. Otherwise the number is made
    ''' eight characters long with '0' fill before it is looked up.
    ''' </summary>
    Private Sub txtWarrantNo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtWarrantNo.Validating

        DisplayStatus("")
        If Mode = DATA_FORM_MODE.NO_DATA_MODE Then Exit Sub
        Dim s As String = Trim(txtWarrantNo.Text)
        If s = "" Then Exit Sub

        s = GetFixedLengthString(s, 8, "0")
        txtWarrantNo.Text = s

        ' _wrnook holds the last number found to be available, so leaving the box again without a
        ' change skips the database check.
        If _wrnook <> s Then
            DisplayStatus("Checking warrant number availability ...")
            _wrnook = ""
            If WarrantExists(s) Then
                DisplayStatus("Warrant Number " & s & " already exists")
                qlWarrantAvailable.Text = "exists"
                ' Cancelling keeps focus in the box while the number is already in use, and
                ' _wrnook stays empty.
                e.Cancel = True
            Else
                DisplayStatus("ok to add warrant")
                _wrnook = txtWarrantNo.Text
                qlWarrantAvailable.Text = "available"
            End If
        End If

        EnableTabControl()

    End Sub

    Private Sub mskSSN_Enter(sender As Object, e As System.EventArgs) Handles mskSSN.Enter
        mskSSN.SelectionStart = 0
    End Sub

    ''' <summary>
    ''' Works like the warrant-number Enter key: clearing _ssnok forces the employee lookup to run
    ''' again.
    ''' </summary>
    Private Sub mskSSN_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles mskSSN.KeyUp

        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            Dim Cancel As Boolean
            Dim eventArgs As New System.ComponentModel.CancelEventArgs(Cancel)
            _ssnok = ""
            mskSSN_Validating(sender, eventArgs)
        End If

    End Sub

    ''' <summary>
    ''' The SSN must be numeric and exactly 9 characters long. The employee must exist and must also
    ''' be set up on payroll. Each failure cancels, so focus stays in the box, and returns before
    ''' EnableTabControl runs.
    ''' </summary>
    Private Sub mskSSN_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles mskSSN.Validating

        DisplayStatus("")

        If Mode = DATA_FORM_MODE.NO_DATA_MODE Then Exit Sub
        Dim s As String = ""
        Dim employeeName As String = ""
        Dim ssn As String = mskSSN.Text.Trim()
        If ssn = "" Then Exit Sub
        If Not IsNumeric(ssn) Then
            DisplayStatus("SSN must have 9 digits")
            e.Cancel = True
            qlEmpName.Text = ""
            Exit Sub
        End If

        If ssn.Length <> 9 Then
            DisplayStatus("SSN must have 9 digits")
            e.Cancel = True
            qlEmpName.Text = ""
            Exit Sub
        End If

        ' _ssnok caches the last SSN that passed both lookups, so unchanged text is not looked up
        ' again. It is set only after the payroll check succeeds.
        If _ssnok <> mskSSN.Text Then
            _ssnok = ""
            qlEmpName.Text = ""
            DisplayStatus("Checking employee ...")
            If Not EmployeeExists(ssn, employeeName) Then
                DisplayStatus("No such employee")
                e.Cancel = True
                Exit Sub
            Else
                qlEmpName.Text = employeeName
                If Not EmployeeExistsInPayroll(ssn) Then
                    DisplayStatus("Employee is not setup on payroll.  Cannot pay.")
                    e.Cancel = True
                    Exit Sub
                Else
                    DisplayStatus("ok to pay employee " & employeeName)
                    _ssnok = mskSSN.Text
                End If
            End If
        End If
        DisplayStatus("")
        EnableTabControl()

    End Sub

    ''' <summary>
    ''' The tooltip shows the full pay type text, which may be wider than the box, and the extended
    ''' gross is recomputed for the new type.
    ''' </summary>
    Private Sub qcbPayType_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles qcbPayType.Validating

        Dim pt As String = qcbPayType.Text.Trim
        ToolTip1.SetToolTip(qcbPayType, pt)
        CalcExtGross()
    End Sub

    Private Sub txtReason_TextChanged(sender As Object, e As System.EventArgs) Handles txtReason.TextChanged
        EnableTabControl()

    End Sub

    ''' <summary>
    ''' Any edit makes the earlier availability result stale, so the label is cleared until the next
    ''' validation.
    ''' </summary>
    Private Sub txtWarrantNo_TextChanged(sender As Object, e As System.EventArgs) Handles txtWarrantNo.TextChanged
        qlWarrantAvailable.Text = ""
        EnableTabControl()
    End Sub

    Private Sub txtReason_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtReason.Validating
        EnableTabControl()

    End Sub

    ''' <summary>
    ''' Handles both the year and month boxes, since a change to either affects which reporting
    ''' period is looked up. Non-numeric values are left as typed and skip the lookup. The month
    ''' must be 1 to 13 after it is made two characters long.
    ''' </summary>
    Private Sub txtDefaultReportingYrMo_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDefaultReportingYear.Validating, txtDefaultReportingMonth.Validating
        Dim yr As String = txtDefaultReportingYear.Text.Trim
        Dim mo As String = txtDefaultReportingMonth.Text.Trim

        If IsNumeric(yr) Then
            yr = GetFixedLengthString(yr, 2, "0"c, False)
            txtDefaultReportingYear.Text = yr
        End If

        If IsNumeric(mo) Then
            mo = GetFixedLengthString(mo, 2, "0"c, False)
            txtDefaultReportingMonth.Text = mo
            If CType(mo, Integer) < 1 OrElse CType(mo, Integer) > 13 Then
                DisplayStatus("Default Reporting  Month must be 01 - 13")
                e.Cancel = True
                Exit Sub
            End If
        End If

        If IsNumeric(yr) AndAlso IsNumeric(mo) Then
            qlReportingPeriodStatus.Text = "checking reporting period status ..."
            ' After a successful lookup the status code in _MTransCtlRec is shown as a word. A
            ' missing status means no period control exists, and an unknown code is shown as it
            ' is.
            If GetMTRANSCTL(yr, mo) Then
                If _MTransCtlRec.MtcStatus Is Nothing Then
                    qlReportingPeriodStatus.Text = "reporting period control not established"
                ElseIf _MTransCtlRec.MtcStatus = "C" Then
                    qlReportingPeriodStatus.Text = "Closed"
                ElseIf _MTransCtlRec.MtcStatus = "R" Then
                    qlReportingPeriodStatus.Text = "Reopened"
                ElseIf _MTransCtlRec.MtcStatus = "O" Then
                    qlReportingPeriodStatus.Text = "Open"
                Else
                    qlReportingPeriodStatus.Text = _MTransCtlRec.MtcStatus
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' A blank or non-numeric quarter is cleared, which is allowed. A numeric quarter must be 0 to
    ''' 4, or focus stays in the box.
    ''' </summary>
    Private Sub txtEffQtr_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtEffQtr.Validating
        If IsNumeric(txtEffQtr.Text) Then
            Dim n As Integer = CInt(txtEffQtr.Text)
            Select Case n
                Case 0 To 4
                Case Else
                    DisplayStatus("Eff Qtr must be 0 - 4 or blank")
                    e.Cancel = True
                    Exit Sub
            End Select
        Else
            txtEffQtr.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Shared by several code boxes. Numeric text is made a fixed width with '0' fill: 4 for
    ''' qtbWSch and 2 for the rest. Non-numeric text is cleared without an error.
    ''' </summary>
    Private Sub qtbAC_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtEffYr.Validating, qtbRptYr.Validating, qtbCC.Validating, qtbPC.Validating, qtbAC.Validating, qtbWSch.Validating, qtbRptMo.Validating

        Dim q As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If q Is Nothing Then Exit Sub
        Dim pad As Integer = 2
        If q.Name = qtbWSch.Name Then pad = 4

        If IsNumeric(q.Text) Then
            q.Text = GetFixedLengthString(q.Text.Trim, pad, "0"c, False)
        Else
            q.Text = ""
            Exit Sub
        End If

        ' Only the report month has a range check, 1 to 13.
        If q.Name = qtbRptMo.Name Then
            If IsNumeric(q.Text) Then
                If CType(q.Text, Integer) < 1 OrElse CType(q.Text, Integer) > 13 Then
                    DisplayStatus("Rpt Mo must be 01 - 13")
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Also handles qmbUnits, so leaving the units box while the type is "L" puts the units back to
    ''' 1.00.
    ''' </summary>
    Private Sub qcbRT_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles qcbRT.Validating, qmbUnits.Validating
        If qcbRT.SelectedValue Is Nothing Then Exit Sub
        Select Case qcbRT.SelectedValue.ToString
            Case "L"
                qmbUnits.FormattedValue = "1.00"
        End Select

    End Sub

    ''' <summary>
    ''' Selecting all the text on entry lets typing replace the whole field value.
    ''' </summary>
    Private Sub qtb_Enter(sender As Object, e As System.EventArgs) Handles txtReason.Enter, txtWarrantNo.Enter,
          txtDefaultReportingYear.Enter, txtDefaultReportingMonth.Enter,
          txtEffYr.Enter, txtEffQtr.Enter,
          qtbAC.Enter, qtbCC.Enter, qtbPC.Enter, qtbPERSServicePeriod.Enter, qtbRptMo.Enter,
          qtbRptYr.Enter, qtbSvcBegin.Enter, qtbSvcEnd.Enter, qtbTwin.Enter, qtbWSch.Enter
        Dim tb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        If tb Is Nothing Then Exit Sub
        tb.SelectAll()

    End Sub

    ''' <summary>
    ''' Extended gross follows both rate and units, including units set in code by the qcbRT
    ''' handlers.
    ''' </summary>
    Private Sub qmbRate_TextChanged(sender As Object, e As System.EventArgs) Handles qmbRate.TextChanged, qmbUnits.TextChanged
        CalcExtGross()
    End Sub

    Private Sub txtDefaultReportingYrMo_TextChanged(sender As Object, e As System.EventArgs) Handles txtDefaultReportingYear.TextChanged, txtDefaultReportingMonth.TextChanged
        qlReportingPeriodStatus.Text = ""

    End Sub

    ''' <summary>
    ''' Forces upper case as the user types, so qtbTwin_KeyDown only has to allow the Y and N keys.
    ''' </summary>
    Private Sub qtbTwin_TextChanged(sender As Object, e As System.EventArgs) Handles qtbTwin.TextChanged
        qtbTwin.Text = qtbTwin.Text.ToUpper
    End Sub

    ''' <summary>
    ''' While amounts from the database are being shown, _DisplayingAmounts stops each filled box
    ''' from starting a recalculation. Net pay is recomputed only while the pay amounts tab is
    ''' current.
    ''' </summary>
    Private Sub Deductions_TextChanged(sender As Object, e As System.EventArgs) Handles qmbSurviveBenNet.TextChanged, qmbPERSNet.TextChanged,
           qmbSTRSNet.TextChanged, qmbStateTaxNet.TextChanged, qmbOASDINet.TextChanged, qmbMedicareNet.TextChanged, qmbFederalTaxNet.TextChanged, qmbSDINet.TextChanged, qmbCountyTaxNet.TextChanged, qmbAdvanceEICNet.TextChanged
        If _DisplayingAmounts Then
            'don't allow recursive action when updating the screen with db values
            Exit Sub
        End If
        If currTab = Constants.TABPY_Amts Then
            Dim t As Decimal = MiscellaneousDeductions(True, True, True)
            qmbNetPayNet.FormattedValue = t.ToString
        End If

    End Sub

    ''' <summary>
    ''' A zero date is not checked. Otherwise, when the user is limited to the logon year, a date
    ''' outside CurrFY2 is reported on the status line only and does not block the edit.
    ''' </summary>
    Private Sub qdpDatePaid_ValueChanged(sender As Object, e As System.EventArgs) Handles qdpDatePaid.ValueChanged
        Dim d As Date = qdpDatePaid.DateOnScreen
        If modGlobal.isZeroDate(qdpDatePaid.DateOnScreen) Then
        Else
            If UserSecurityManager.USERSEC_WARPYH.RestrictToLogonYear_ImmediateMode AndAlso Not modGlobal.IsDateInFiscalYear(CurrFY2, qdpDatePaid.DateOnScreen) Then
                DisplayStatus("Date Paid must be in your logon fiscal year")
            Else
                DisplayStatus("")
            End If

        End If

        EnableTabControl()
    End Sub

    Private Sub qdpPeriodEnd_ValueChanged(sender As Object, e As System.EventArgs) Handles qdpPeriodEnd.ValueChanged
        Dim d As Date
        d = qdpPeriodEnd.DateOnScreen

        EnableTabControl()

    End Sub

    ''' <summary>
    ''' Either masked date box changing can change which tabs may be used, so the tab state is
    ''' re-evaluated.
    ''' </summary>
    Private Sub DateChanged(sender As Object, e As System.EventArgs) Handles _MTBDatePaid.TextChanged, _MTBPeriodEnd.TextChanged
        Dim d As Date = qdpDatePaid.DateOnScreen
        d = qdpPeriodEnd.DateOnScreen
        EnableTabControl()

    End Sub

    ''' <summary>
    ''' Runs after the masked date boxes validate and repeats the fiscal-year warning for the paid
    ''' date. It never cancels.
    ''' </summary>
    Private Sub DateValidated(sender As Object, e As System.EventArgs) Handles _MTBDatePaid.Validated, _MTBPeriodEnd.Validated
        Dim d As Date = qdpDatePaid.DateOnScreen
        Dim d2 As Date = qdpPeriodEnd.DateOnScreen
        DisplayStatus("")

        If Not modGlobal.isZeroDate(d) Then
            If UserSecurityManager.USERSEC_WARPYH.RestrictToLogonYear_ImmediateMode Then
                If modGlobal.IsDateInFiscalYear(CurrFY2, d) Then
                Else
                    DisplayStatus("Date Paid must be in your logon fiscal year")
                End If
            End If
        End If
        EnableTabControl()
    End Sub

    ''' <summary>
    ''' Unchecking also clears Create Retirement Records, which fires that box's handler and clears
    ''' the retirement period fields.
    ''' </summary>
    Private Sub qchkCalculateRetirement_CheckedChanged(sender As Object, e As System.EventArgs) Handles qchkCalculateRetirement.CheckedChanged
        If qchkCalculateRetirement.Checked Then
            qchkCreateRetirementRecords.Enabled = True
        Else
            qchkCreateRetirementRecords.Enabled = False
            qchkCreateRetirementRecords.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' When records are not being created, the reporting period and service period inputs are
    ''' disabled and emptied, so no old values remain.
    ''' </summary>
    Private Sub qchkCreateRetirementRecords_CheckedChanged(sender As Object, e As System.EventArgs) Handles qchkCreateRetirementRecords.CheckedChanged
        If qchkCreateRetirementRecords.Checked Then
            GroupBox1.Enabled = True
        Else
            GroupBox1.Enabled = False
            txtDefaultReportingYear.Clear()
            txtDefaultReportingMonth.Clear()
            qdpSTRSServicePeriodBegin.ClearDate()
            qdpSTRSServicePeriodEnd.ClearDate()
            qtbPERSServicePeriod.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Checks run in this order: going to the tab at index 3 needs the info, accounts and deduction
    ''' tabs to validate. Leaving the info tab needs it to validate. Leaving the pay amounts tab
    ''' needs confirmation. Any cancel stops the switch.
    ''' </summary>
    Private Sub TabControl1_Selecting(sender As Object, e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        'index tab user is clicking
        'currTab tab user was on
        DisplayStatus("")

        Try
            If e.TabPageIndex = 3 Then
                If Not (ValidateTab(TABPY_Info) AndAlso ValidateTab(TABPY_ACCTS) AndAlso ValidateTab(TABPY_VDEDS)) Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            If currTab = TABPY_Info Then
                If e.TabPageIndex <> TABPY_Info Then
                    If Not ValidateTab(TABPY_Info) Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

            End If

        Catch ex As Exception

        End Try

        Try

            If _currTab = TABPY_Amts Then
                Select Case e.TabPageIndex
                    Case TABPY_Amts
                    Case Else
                        ' Cancel keeps the user on the amounts tab. Leaving it means manual
                        ' amounts are recalculated on return by SelectedIndexChanged.
                        If MessageBox.Show("Warning:" & vbCrLf & "When you return to the 'Pay Amounts' tab, the values will be recalculated, and any amounts you have manually entered will be replaced by calculated values.", "Changing tab", MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, "Switch tabs", "Yes", "No", "Stay on 'Pay Amounts' tab", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft) = DialogResult.Cancel Then
                            e.Cancel = True
                        End If
                End Select

            End If
        Catch ex As Exception

        End Try

        ' currTab changes only for an accepted switch, so it always names the tab the user is
        ' really on.
        If Not e.Cancel Then
            Try
                'accept selection of this tab
                currTab = e.TabPageIndex
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Selecting runs first and can veto the change, so this runs only for a tab that is really
    ''' shown. It chooses which controls a clear affects. Arriving on pay amounts recalculates every
    ''' amount.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        _ClearControls = New Collection
        Try
            Select Case TabControl1.SelectedIndex
                Case Constants.TABPY_Info
                    _ClearControls = _ClearControlsRetirementInfo
                Case Constants.TABPY_ACCTS
                    _ClearControls = _ClearControlsFinancialAccounts

                Case Constants.TABPY_VDEDS
                    _ClearControls = _ClearControlsVD

                Case Constants.TABPY_Amts
                    _ClearControls = _ClearControlsPayAmounts
                    CalculatePayAmounts()

            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lets only function keys, editing and arrow keys, and digits reach the box. Any key combined
    ''' with Alt, Ctrl or Shift is let through unchanged. Other keys are suppressed, so no KeyPress
    ''' or text change happens.
    ''' </summary>
    Private Sub NumericTextBox_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles qtbSvcEnd.KeyDown, qtbSvcBegin.KeyDown, qtbRptYr.KeyDown, qtbRptMo.KeyDown
        If e.Alt OrElse e.Control OrElse e.Shift Then Exit Sub
        Select Case e.KeyCode
            Case Keys.F1, Keys.F2, Keys.F3, Keys.F4, Keys.F5, Keys.F6, Keys.F7, Keys.F8, Keys.F9, Keys.F10, Keys.F11, Keys.F12
            Case Keys.Tab, Keys.Back, Keys.Delete, Keys.Left, Keys.Right, Keys.Up, Keys.Down
            Case Keys.D0, Keys.D1, Keys.D2, Keys.D3, Keys.D4, Keys.D5, Keys.D6, Keys.D7, Keys.D8, Keys.D9
            Case Keys.NumPad0, Keys.NumPad1, Keys.NumPad2, Keys.NumPad3, Keys.NumPad4, Keys.NumPad5, Keys.NumPad6, Keys.NumPad7, Keys.NumPad8, Keys.NumPad9
            Case Else
                e.Handled = True
                e.SuppressKeyPress = True
        End Select
    End Sub

    ''' <summary>
    ''' When the box is not editable, Space is swallowed so the keyboard cannot toggle it.
    ''' </summary>
    Private Sub qchkCalculateRetirement_KeyDown(sender As Object, e As KeyEventArgs) Handles qchkCalculateRetirement.KeyDown
        If e.KeyCode = Keys.Space Then
            If Not (qchkCalculateRetirement.Editable) Then
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End If

    End Sub
    Private Sub qchkCreateRetirementRecords_KeyDown(sender As Object, e As KeyEventArgs) Handles qchkCreateRetirementRecords.KeyDown
        If e.KeyCode = Keys.Space Then
            If Not (qchkCreateRetirementRecords.Editable) Then
                e.Handled = True
                e.SuppressKeyPress = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Apart from navigation and editing keys, only Y, N and Space are accepted. Modifiers are not
    ''' checked.
    ''' </summary>
    Private Sub qtbTwin_KeyDown(sender As Object, e As KeyEventArgs) Handles qtbTwin.KeyDown
        Select Case e.KeyCode
            Case Keys.F1, Keys.F2, Keys.F3, Keys.F4, Keys.F5, Keys.F6, Keys.F7, Keys.F8, Keys.F9, Keys.F10, Keys.F11, Keys.F12
            Case Keys.Tab, Keys.Left, Keys.Right, Keys.Up, Keys.Down
            Case Keys.Back, Keys.Delete, Keys.Y, Keys.N, Keys.Space

            Case Else
                e.Handled = True
                e.SuppressKeyPress = True
        End Select

    End Sub

    Private Sub qgFinancialAccounts_KeyUp(sender As Object, e As KeyEventArgs) Handles qgFinancialAccounts.KeyUp

        If qgFinancialAccounts.CurrentCell Is Nothing Then Exit Sub
        If e.KeyCode = Keys.Delete Then

            RemoveSelectedAccountRow()

        End If
    End Sub

    ''' <summary>
    ''' Does nothing when the district list is read-only. Otherwise the selected item's tag becomes
    ''' CurrDist. The cursor is reset after the Try, so it is restored even when the update fails.
    ''' </summary>
    Private Sub cmbDistrict_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbDistrict.SelectionChangeCommitted
        Try

            If Not cmbDistrict.Editable Then
                Exit Sub
            End If
            Cursor = Cursors.WaitCursor
            Dim s As String = GetSelectedListItemTagString(cmbDistrict)
            CurrDist = s

        Catch ex As Exception

        End Try
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Picking type "L" fixes units at 1.00. Through qmbUnits.TextChanged this also recalculates
    ''' the extended gross.
    ''' </summary>
    Private Sub qcbRT_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles qcbRT.SelectionChangeCommitted
        Select Case qcbRT.SelectedValue.ToString
            Case "L"
                qmbUnits.FormattedValue = "1.00"
        End Select

    End Sub

    ''' <summary>
    ''' Shared by three combo boxes to show the full selected text as a tooltip. Only the pay type
    ''' affects the extended gross.
    ''' </summary>
    Private Sub SelectionChangeCommitted(sender As Object, e As EventArgs) Handles qcbPayType.SelectionChangeCommitted, qcbStDed.SelectionChangeCommitted, qcbPSch.SelectionChangeCommitted
        Dim q As TELTANORComboBox = TryCast(sender, TELTANORComboBox)
        If q Is Nothing Then Exit Sub
        Dim s As String = q.Text.Trim
        If q.Equals(qcbPayType) Then
            CalcExtGross()
        End If
        ToolTip1.SetToolTip(q, s)

    End Sub


#End Region

#End Region

End Class
