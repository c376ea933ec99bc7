' Moves financial-account entries between the entry controls and a DataTable bound to the
' qgFinancialAccounts grid, and computes pay amounts for the form. SetupFinancialAccountsTable
' rebuilds that table keyed on account class. MakeFADataRow reads the controls and normalizes
' codes to fixed widths, and ShowFARowDetails copies the grid's current row back into the same
' controls. SetUpComboTable prepares lookup tables and binds them to combo boxes in two passes.
' InitWarrants caches warrant settings per district and fiscal year and relabels fields, while
' CalcExtGross works locally and CalculatePayAmounts asks the server for amounts; many steps
' swallow exceptions, leaving controls unchanged.
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI

Partial Public Class frmWARPYH
    Inherits System.Windows.Forms.Form
    Implements IDataForm

#Region " Constants "

    'Financial Account Grid columns:
#End Region

#Region " Class Level Variables "

#End Region

#Region " Controls "

#End Region

#Region " Private Code "
    ''' <summary>
    ''' Meant to be called twice: with addColumns True it only makes sure the columns exist and
    ''' detaches the combo, and with addColumns False it binds. addBlank and doSort act on either
    ''' call. dt and qcb are passed ByRef, but the method only changes their contents.
    ''' </summary>
    Private Sub SetUpComboTable(ByRef dt As System.Data.DataTable, ByVal addColumns As Boolean, ByVal addBlank As Boolean,
                        ByVal blanklen As Integer, ByVal doSort As Boolean, ByRef qcb As TELTANORComboBox,
                        Optional ByVal addTag As Boolean = False,
                        Optional ByVal widenControl As Boolean = False)
        If addColumns Then
            Try
                ' The Contains checks let a table be prepared more than once without a
                ' duplicate-column exception.
                If Not dt.Columns.Contains("Value") Then
                    dt.Columns.Add("Value", Type.GetType("System.String"))
                End If
                If Not dt.Columns.Contains("Description") Then
                    dt.Columns.Add("Description", Type.GetType("System.String"))
                End If
                If addTag Then
                    If Not dt.Columns.Contains("Tag") Then
                        dt.Columns.Add("Tag", Type.GetType("System.String"))
                    End If
                End If
            Catch ex As Exception
            End Try

            ' The combo stays unbound until a later call with addColumns False binds it.
            If qcb IsNot Nothing Then
                qcb.DataSource = Nothing
            End If
        End If

        ' The blank row has Value "" and a Description of blanklen spaces. Each call with addBlank
        ' True adds another one. If the columns are missing, the exception is swallowed and no row
        ' is added.
        If addBlank Then
            Try
                Dim rNew As Data.DataRow = dt.NewRow()
                rNew("Value") = ""
                rNew("Description") = Space(blanklen)
                dt.Rows.Add(rNew)
            Catch ex As Exception
            End Try
        End If

        ' Only DefaultView is sorted, and a bound DataTable shows its DefaultView, so the combo
        ' lists items by Description while the table's own row order stays the same.
        If doSort Then
            Try
                Dim sortcolumn As String = "Description"
                Dim sortdirection As String = " ASC"
                Dim strsort As String = "{0} {1}"
                dt.DefaultView.Sort = String.Format(strsort, sortcolumn, sortdirection)
            Catch ex As Exception
            End Try
        End If

        If Not addColumns Then
            If qcb IsNot Nothing Then
                With qcb
                    Try
                        .DataSource = dt
                        .DisplayMember = "Description"
                        .ValueMember = "Value"
                        .AutoCompleteSource = AutoCompleteSource.ListItems
                        .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                        Dim useFont As Font = Nothing
                        ' cboPayLocation and qcbTaxCalcType pass Nothing as the font. Every other
                        ' combo passes Courier New 8.25 to SetDroppedWidth.
                        Select Case qcb.Name
                            Case cboPayLocation.Name, qcbTaxCalcType.Name
                            Case Else
                                useFont = New Font("Courier New", 8.25)
                        End Select

                        SetDroppedWidth(qcb, "Description", 0, widenControl, useFont)
                    Catch ex As Exception
                    End Try
                End With
            End If
        End If
    End Sub
    ''' <summary>
    ''' PrimaryKey is cleared before Columns.Clear because a DataTable will not remove a column that
    ''' belongs to its key. The column order set here is the grid's column order.
    ''' </summary>
    Private Sub SetupFinancialAccountsTable()
        With _FinancialAccountsTable
            .Clear()
            .PrimaryKey = Nothing
            .Columns.Clear()

            Dim col As Data.DataColumn

            ' Account class is the only key column, so adding a second row with the same class
            ' throws a ConstraintException.
            col = .Columns.Add(C_ACCTCLASS, Type.GetType("System.String"))
            col.Caption = "Acct Class"
            Dim prk(0) As Data.DataColumn
            prk(0) = col
            .PrimaryKey = prk


            ' Every column is a String, so amounts are stored exactly as the masked controls
            ' format them.
            col = .Columns.Add(C_RATE, Type.GetType("System.String"))
            col.Caption = "Rate"

            col = .Columns.Add(C_RT, Type.GetType("System.String"))
            col.Caption = "RT"

            col = .Columns.Add(C_UNITS, Type.GetType("System.String"))
            col.Caption = "Units"

            col = .Columns.Add(C_EXTGROSS, Type.GetType("System.String"))
            col.Caption = "Ext Gross"

            col = .Columns.Add(C_PTY, Type.GetType("System.String"))
            col.Caption = "Pay Type"

            col = .Columns.Add(C_STDED, Type.GetType("System.String"))
            col.Caption = "St Ded"

            col = .Columns.Add(C_SUI, Type.GetType("System.String"))
            col.Caption = "SUI"

            col = .Columns.Add(C_PSCH, Type.GetType("System.String"))
            col.Caption = "Pay Sched"

            ' The blank caption leaves this column's grid header empty.
            col = .Columns.Add(C_RETBASE, Type.GetType("System.String"))
            col.Caption = ""

            col = .Columns.Add(C_AC, Type.GetType("System.String"))
            col.Caption = "AC"

            col = .Columns.Add(C_PC, Type.GetType("System.String"))
            col.Caption = "PC"

            col = .Columns.Add(C_CC, Type.GetType("System.String"))
            col.Caption = "CC"

            col = .Columns.Add(C_RPTYR, Type.GetType("System.String"))
            col.Caption = "Rpt Yr"

            col = .Columns.Add(C_RPTMO, Type.GetType("System.String"))
            col.Caption = "Rpt Mo"

            col = .Columns.Add(C_SVCBEGIN, Type.GetType("System.String"))
            col.Caption = "Svc Begin"

            col = .Columns.Add(C_SVCEND, Type.GetType("System.String"))
            col.Caption = "Svc End"

            col = .Columns.Add(C_WSCH, Type.GetType("System.String"))
            col.Caption = "W-Sch"

            col = .Columns.Add(C_TWIN, Type.GetType("System.String"))
            col.Caption = "Twin"

        End With

        qgFinancialAccounts.DataSource = _FinancialAccountsTable
    End Sub

    ''' <summary>
    ''' Builds a detached row from the entry controls, which the caller must add to
    ''' _FinancialAccountsTable. Returns Nothing if filling the row throws.
    ''' </summary>
    Private Function MakeFADataRow() As DataRow
        Dim retRow As DataRow = Nothing

        Dim fa_AcctClass As String = qacFinancialAccounts.FormattedText
        Dim fa_Rate As String = qmbRate.FormattedValue
        Dim fa_RT As String = qcbRT.SelectedValue.ToString
        Dim fa_Units As String = qmbUnits.FormattedValue
        Dim fa_ExtGross As String = qmbExtGross.FormattedValue
        ' Pay type, state deduction and pay schedule become "" when nothing is selected.
        Dim fa_Pty As String = If(qcbPayType.SelectedValue Is Nothing, "", qcbPayType.SelectedValue.ToString)
        Dim fa_StDed As String = If(qcbStDed.SelectedValue Is Nothing, "", qcbStDed.SelectedValue.ToString)
        Dim fa_SUI As String = qcbSUI.SelectedValue.ToString
        Dim fa_PSch As String = If(qcbPSch.SelectedValue Is Nothing, "", qcbPSch.SelectedValue.ToString)
        Dim fa_RtBase As String = qmbRetBase.FormattedValue
        Dim fa_Ac As String = qtbAC.Text.Trim
        Dim fa_Pc As String = qtbPC.Text.Trim
        Dim fa_Cc As String = qtbCC.Text.Trim
        ' Report year and month go through GetFixedLengthString with length 2 and fill character
        ' '0'.
        Dim fa_RptYr As String = CoreRoutines.GetFixedLengthString(Trim(qtbRptYr.Text), 2, "0"c, False)
        Dim fa_RptMo As String = CoreRoutines.GetFixedLengthString(Trim(qtbRptMo.Text), 2, "0"c, False)
        Dim fa_SvcBegin As String
        Dim fa_SvcEnd As String
        Dim nonPersacct As Boolean

        ' A numeric AC is fixed to two characters, and a value above 30 marks the account as
        ' nonPersacct. For example, "31" sets the flag and "05" does not. A non-numeric AC becomes
        ' two spaces.
        If IsNumeric(fa_Ac) Then
            fa_Ac = CoreRoutines.GetFixedLengthString(Trim(fa_Ac), 2, "0"c, False)
            If CInt(fa_Ac) > 30 Then
                nonPersacct = True
            End If
        Else
            fa_Ac = "  "
        End If
        ' PC and CC follow the same rule: numeric values are fixed to two characters, anything
        ' else becomes two spaces.
        fa_Pc = If(IsNumeric(fa_Pc), CoreRoutines.GetFixedLengthString(Trim(fa_Pc), 2, "0"c, False), "  ")
        fa_Cc = If(IsNumeric(fa_Cc), CoreRoutines.GetFixedLengthString(Trim(fa_Cc), 2, "0"c, False), "  ")

        ' Numeric service dates are kept exactly as typed, with no padding.
        If IsNumeric(qtbSvcBegin.Text) Then fa_SvcBegin = qtbSvcBegin.Text
        If IsNumeric(qtbSvcEnd.Text) Then fa_SvcEnd = qtbSvcEnd.Text

        'converted to YYYYMM....When entering pay for a previous period
        'this is incorrect if the date range spans years.  ie. the svc_date_segment
        'needs to be built with the 6 digit numbers.
        'accept that the date range spans calendar years and 
        'allow YYYYMM so we do not have to complicate the stored proc:  
        If Not IsNumeric(qtbSvcBegin.Text) Then
            ' A blank service date is six spaces for nonPersacct accounts, matching YYYYMM, and
            ' four otherwise. For example, AC "45" with an empty begin date stores six spaces.
            fa_SvcBegin = If(nonPersacct, Space(6), Space(4))
        End If
        If Not IsNumeric(qtbSvcEnd.Text) Then
            fa_SvcEnd = If(nonPersacct, Space(6), Space(4))
        End If

        Dim fa_WSch As String = qtbWSch.Text.Trim
        ' Numeric W-Sch is fixed to four characters with '0' fill. Anything else becomes four
        ' spaces.
        If IsNumeric(fa_WSch) Then
            fa_WSch = CoreRoutines.GetFixedLengthString(fa_WSch, 4, "0"c, False)
        Else
            fa_WSch = Space(4)
        End If

        Dim fa_Twin As String = qtbTwin.Text
        ' Any value other than y or Y becomes "N". A lowercase "y" is kept as typed because only
        ' the comparison is uppercased.
        If fa_Twin.ToUpper <> "Y" Then fa_Twin = "N"

        Try
            retRow = _FinancialAccountsTable.NewRow
            retRow.Item(C_ACCTCLASS) = fa_AcctClass
            retRow.Item(C_RATE) = fa_Rate
            retRow.Item(C_RT) = fa_RT
            retRow.Item(C_UNITS) = fa_Units
            retRow.Item(C_EXTGROSS) = fa_ExtGross
            retRow.Item(C_PTY) = fa_Pty
            retRow.Item(C_STDED) = fa_StDed
            retRow.Item(C_SUI) = fa_SUI
            retRow.Item(C_PSCH) = fa_PSch
            retRow.Item(C_RETBASE) = fa_RtBase
            retRow.Item(C_AC) = fa_Ac
            retRow.Item(C_PC) = fa_Pc
            retRow.Item(C_CC) = fa_Cc
            retRow.Item(C_RPTYR) = fa_RptYr
            retRow.Item(C_RPTMO) = fa_RptMo
            retRow.Item(C_SVCBEGIN) = fa_SvcBegin
            retRow.Item(C_SVCEND) = fa_SvcEnd
            retRow.Item(C_WSCH) = fa_WSch
            retRow.Item(C_TWIN) = fa_Twin

            ' AcceptChanges and UpdatePaymentTotal run before the caller has added this row, so
            ' neither one sees it.
            _FinancialAccountsTable.AcceptChanges()
            UpdatePaymentTotal()
        Catch ex As Exception
        End Try

        ' Nothing here means one of the column assignments above threw.
        Return retRow
    End Function

    ''' <summary>
    ''' Inverse of MakeFADataRow. It uses the grid's row index directly as the table row index, so
    ''' the grid must show rows in table order.
    ''' </summary>
    Private Sub ShowFARowDetails()
        Dim idx As Integer

        ' With no current cell nothing is copied.
        If qgFinancialAccounts.CurrentCell Is Nothing Then
            Exit Sub
        Else
            idx = qgFinancialAccounts.CurrentCell.RowIndex
        End If

        Dim row As DataRow = _FinancialAccountsTable.Rows(idx)

        Dim fa_AcctClass As String = row(C_ACCTCLASS).ToString
        Dim fa_Rate As String = row(C_RATE).ToString
        Dim fa_RT As String = row(C_RT).ToString
        Dim fa_Units As String = row(C_UNITS).ToString
        Dim fa_PayType As String = row(C_PTY).ToString
        Dim fa_StDed As String = row(C_STDED).ToString
        Dim fa_SUI As String = row(C_SUI).ToString
        Dim fa_PSch As String = row(C_PSCH).ToString
        Dim fa_RetBase As String = row(C_RETBASE).ToString
        Dim fa_Ac As String = row(C_AC).ToString
        Dim fa_Pc As String = row(C_PC).ToString
        Dim fa_Cc As String = row(C_CC).ToString
        Dim fa_RptYr As String = row(C_RPTYR).ToString
        Dim fa_RptMo As String = row(C_RPTMO).ToString
        Dim fa_SvcBegin As String = row(C_SVCBEGIN).ToString
        Dim fa_SvcEnd As String = row(C_SVCEND).ToString
        Dim fa_WSch As String = row(C_WSCH).ToString
        Dim fa_Twin As String = row(C_TWIN).ToString

        qacFinancialAccounts.FormattedText = fa_AcctClass
        qmbRate.FormattedValue = fa_Rate
        Try
            ' A failed RT selection is swallowed. The SUI assignment below is outside any Try, so
            ' an exception there stops the copy and leaves the later controls unchanged.
            qcbRT.SelectedValue = row(C_RT).ToString
        Catch ex As Exception
        End Try
        qmbUnits.FormattedValue = fa_Units
        Try
            ' Each lookup selection has its own Try, so a failure in one does not block the
            ' others.
            SelectItemByDataRow(qcbPayType, fa_PayType, "Value", -1)
        Catch ex As Exception
        End Try
        Try
            SelectItemByDataRow(qcbStDed, fa_StDed, "Value", -1)
        Catch ex As Exception
        End Try
        qcbSUI.SelectedValue = row(C_SUI).ToString
        Try
            SelectItemByDataRow(qcbPSch, fa_PSch, "Value", -1)
        Catch ex As Exception
        End Try
        qmbRetBase.FormattedValue = fa_RetBase

        ' Padded codes appear with their spaces. Blank codes stay non-numeric, so a later
        ' MakeFADataRow turns them back into the same blanks.
        qtbAC.Text = fa_Ac
        qtbPC.Text = fa_Pc
        qtbCC.Text = fa_Cc

        qtbRptYr.Text = fa_RptYr
        qtbRptMo.Text = fa_RptMo
        qtbSvcBegin.Text = fa_SvcBegin
        qtbSvcEnd.Text = fa_SvcEnd

        qtbWSch.Text = fa_WSch

        qtbTwin.Text = fa_Twin
    End Sub


    ''' <summary>
    ''' Returns False if the district or fiscal year is not numeric. It asks the server again only
    ''' when the cache is missing, invalid or for another district or fiscal year; otherwise it
    ''' returns True without a request.
    ''' </summary>
    Private Function InitWarrants() As Boolean
        Dim initRequired As Boolean

        If Not IsNumeric(CurrDist) OrElse Not IsNumeric(CurrFY) Then Return False

        'Check for same dist and fiscal year
        If _initwarr Is Nothing _
                OrElse Not IsNumeric(_initwarr.Di) _
                OrElse Not IsNumeric(_initwarr.Fy) _
                OrElse CInt(_initwarr.Di) <> CInt(CurrDist) _
                OrElse CInt(_initwarr.Fy) <> CInt(CurrFY) _
                OrElse Not _initwarr.Valid Then
            initRequired = True
        End If

        If initRequired Then
            ' The cache is replaced even by an invalid result. The method then returns False and
            ' the next call tries again.
            _initwarr = WarrantManager.InitializeWarrants(EntryPoint._MySocketProxy, CurrDist, CurrFY)
            With _initwarr
                If .Valid Then
                    ' Storing Di and Fy lets later calls compare the cache against them as
                    ' integers. For example, a cached "01" matches a current district "1".
                    .Di = CurrDist
                    .Fy = CurrFY

                    ' Label captions come from the retirement system names and user field names
                    ' the server returned.
                    qlSTRS_TS.Text = .R1_NAME.Trim & "-TS" & ":"
                    qlSTRSGross.Text = .R1_NAME.Trim & ":"
                    qlSTRSNet.Text = .R1_NAME.Trim & ":"
                    qlEmplrPaidSTRS.Text = "Emplr Paid " & .R1_NAME.Trim & ":"

                    qlPERS_TS.Text = .R2_NAME.Trim & "-TS" & ":"
                    qlPERSGross.Text = .R2_NAME.Trim & ":"
                    qlPERSNet.Text = .R2_NAME.Trim & ":"
                    qlEmplrPaidPERS.Text = "Emplr Paid " & .R2_NAME.Trim & ":"

                    qlUSER1.Text = .PROG_OPTION_00PHCAT1_1.Trim & ":"
                    qlUSER2.Text = .PROG_OPTION_00PHCAT1_2.Trim & ":"
                    qlUSER3.Text = .PROG_OPTION_00PHCAT1_3.Trim & ":"
                    qlUSER4.Text = .PROG_OPTION_00PHCAT1_4.Trim & ":"
                    qlUSER5.Text = .PROG_OPTION_00PHCAT1_5.Trim & ":"

                    qlRFU1.Text = .RFU_NAME_1.Trim & ":"
                    qlRFU2.Text = .RFU_NAME_2.Trim & ":"
                    qlRFU3.Text = .RFU_NAME_3.Trim & ":"
                    'No more setting of na fields.  we show all fields:
                    '---- THE NEW SIMPLIFIED LOGIC FOR EXTENDED (SSN FORMAT) F G TABS
                    '---- or WARRANT billing  ...  it's only if legacyadp system or ADP system
                    If .NEW_CA_RET_FLAG = "Y" Then
                        ' The retirement tab is allowed only when NEW_CA_RET_FLAG is "Y" and
                        ' JCW_CPIRFMT is exactly "00" or "05", so a value of "5" does not qualify.
                        If .JCW_CPIRFMT = "00" OrElse .JCW_CPIRFMT = "05" Then
                            _canSelectRetirementTab = True
                        Else
                            _canSelectRetirementTab = False
                        End If
                    Else
                        _canSelectRetirementTab = False
                    End If


                    If _canSelectRetirementTab Then
                        ' Opens on tab 0 when the retirement tab is allowed, and on tab 1
                        ' otherwise.
                        TabControl1.SelectedIndex = 0
                    Else
                        TabControl1.SelectedIndex = 1
                    End If

                End If
                Return .Valid
            End With
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Computes rate times units times a pay-type factor, rounded to 2 places with banker's
    ''' rounding. For example, rate 12.345, units 2 and a pay type starting "OT1" give 37.035, which
    ''' rounds to 37.04.
    ''' </summary>
    Private Sub CalcExtGross()
        Dim rate As Decimal
        Dim units As Decimal
        Dim extGross As Decimal

        ' If either rate or units is empty, the extended gross is cleared.
        If qmbRate.FormattedValue = "" _
                OrElse qmbUnits.FormattedValue = "" Then
            qmbExtGross.FormattedValue = ""
        Else

            Dim pty As String
            Dim factor As Decimal = 1

            pty = If(qcbPayType.SelectedValue Is Nothing, "", qcbPayType.SelectedValue.ToString)
            If pty <> "" Then
                ' Only the first three characters are compared, so "OT " needs a trailing space. A
                ' pay type of exactly "OT" keeps factor 1.
                Select Case Mid(pty, 1, 3)
                    Case "OT ", "OT1"
                        factor = 1.5
                    Case "OT2"
                        factor = 2
                End Select
            End If

            ' CDec throws on non-numeric text, and nothing here catches it.
            rate = CDec(qmbRate.FormattedValue)
            units = CDec(qmbUnits.FormattedValue)

            extGross = rate * units * factor
            extGross = Math.Round(extGross, 2, MidpointRounding.ToEven)

            qmbExtGross.FormattedValue = extGross.ToString

        End If
    End Sub

    ''' <summary>
    ''' Fills _WARPYHUpdate from the form and sets CalculateOnly before sending it, then shows the
    ''' results only if the server call returns True. The status line is cleared even after an
    ''' exception.
    ''' </summary>
    Private Sub CalculatePayAmounts()
        Try
            DisplayStatus("calculating amounts ...")
            LoadWARPYHUpdate()
            _WARPYHUpdate.CalculateOnly = True
            If WarrantManager.GetWARPYHUpdate(EntryPoint._MySocketProxy, _WARPYHUpdate) Then
                DisplayComputedAmounts()
            End If
        Catch ex As Exception
        End Try
        DisplayStatus("")
    End Sub
#End Region

End Class
