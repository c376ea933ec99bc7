' Builds the form's lookup dropdowns and maintains the grid of chosen volunteer deductions. Each
' dropdown is backed by a DataTable whose Value and Description rows are added between two
' SetUpComboTable calls, one before the rows and one after. Fixed lists are typed in here, while
' pay types, locations and volunteer deductions come from the _PayTypes, _Locations and _VolDeds
' arrays; locations and deductions are fetched from GlobalServerCalls only when CurrDist differs
' from the district last loaded. The fixed lists keep their default in the combo's Tag, which
' ClearSelectedTab later uses to reset them. The add, update and remove buttons edit
' _VDSelectedTable, which is keyed on deduction code, and then refresh the total and line numbers.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.GUI
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.DBObjects

Partial Public Class frmWARPYH
    Inherits System.Windows.Forms.Form
    Implements IDataForm

#Region "Membervars"

#Region " Employee membervars "
#End Region

#End Region

#Region "Vars"

#End Region

#Region "Helper routines (Part 3)"

    ''' <summary>
    ''' Rebuilds the qcbPayType list from the _PayTypes array, one row per distinct fixed-length
    ''' code. Any exception is swallowed, so a failure leaves the dropdown with whatever rows were
    ''' added before it.
    ''' </summary>
    Private Sub LoadPayTypes()
        ' Skipped while the form is closing, so the controls are not rebound during teardown.
        If Not _FormIsClosing Then
            Try
                ' Existing rows are removed first, so repeated calls replace the list instead of
                ' appending to it.
                _PayTypeTable.Clear()
                ' This first call must create the Value and Description columns, because the rows
                ' below write to them.
                SetUpComboTable(_PayTypeTable, True, False, 7, False, qcbPayType)
                With qcbPayType
                    ' A non-zero Length counts as True here, so an empty array adds no rows.
                    If _PayTypes.Length Then
                        ' Only the first element's code is tested: if it is blank, none of the pay
                        ' types are loaded.
                        If Trim$(_PayTypes(0).Code) <> "" Then
                            For Each pt As M_PAY_TYPE In _PayTypes
                                Dim rowvaltemp = Trim$(pt.Code)
                                ' Codes are made four characters long so that they compare equal
                                ' to values stored elsewhere in the same fixed width.
                                Dim Rowvalue As String = CoreRoutines.GetFixedLengthString(rowvaltemp, 4, " "c, True)
                                Dim TempSearchString As String = "Value = " & "'" & Rowvalue & "'"
                                ' This filters the current rows on the padded code. For example,
                                ' two pay types whose codes both pad to the same value give a
                                ' count of 1 on the second pass, so only the first name is kept.
                                Dim DupCheckView As New DataView(_PayTypeTable, TempSearchString, "Value", DataViewRowState.CurrentRows)
                                'If this is not a duplicate, add the pay type record to the table.
                                If DupCheckView.Count = 0 Then
                                    Dim dr As DataRow = _PayTypeTable.NewRow
                                    dr.Item("Value") = Rowvalue
                                    dr.Item("Description") = Rowvalue & " - " & pt.Name.TrimEnd()
                                    _PayTypeTable.Rows.Add(dr)
                                    ' Runs after each added row so the combo shows no selection
                                    ' while rows are being appended.
                                    .SelectedIndex = -1
                                End If

                            Next
                        End If
                    End If


                    'Make table read only.
                    SetUpComboTable(_PayTypeTable, False, _PayTypeTable.Rows.Count = 0, 7, True, qcbPayType)

                End With
            Catch ex As Exception
                'If the pay type dropdown fails do nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the fixed tax calculation type codes and makes "R" both the current value and the
    ''' value ClearSelectedTab restores.
    ''' </summary>
    Private Sub PopulateTaxCalcTypes()
        Dim dt As New DataTable("TaxCalcTypesTable")
        Dim dr As DataRow
        'Set selected value and make table read only.
        SetUpComboTable(dt, True, False, 7, False, qcbTaxCalcType)

        dr = dt.NewRow
        dr.Item("Value") = "R"
        dr.Item("Description") = "R - Regular"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "S"
        dr.Item("Description") = "S - Supplemental %"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "A"
        dr.Item("Description") = "A - Addback Supplemental"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "X"
        dr.Item("Description") = "X - Mixed Regular/Supplemental"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "Z"
        dr.Item("Description") = "Z - Mixed Supplemental"
        dt.Rows.Add(dr)


        ' The default value is set only after this second SetUpComboTable call, once all the rows exist.
        SetUpComboTable(dt, False, False, 7, False, qcbTaxCalcType)
        qcbTaxCalcType.SelectedValue = "R"
        ' Tag holds the reset value: ClearSelectedTab sets SelectedValue back to this string.
        qcbTaxCalcType.Tag = "R"
    End Sub

    ''' <summary>
    ''' Fills the annualization factor list with the 27 two-digit strings "00" through "26". Each
    ''' row's Description is a copy of its Value, so the dropdown shows just the number.
    ''' </summary>
    Private Sub PopulateTaxAnnFactor()
        Dim dt As New DataTable("TaxAnnFactorTable")
        Dim dr As DataRow
        'Set selected value and make table read only.
        SetUpComboTable(dt, True, False, 7, False, qcbTaxAnnFactor)

        dr = dt.NewRow
        dr.Item("Value") = "00"
        ' Copies the Value already set on this row, so the text shown is exactly the stored code.
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "01"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "02"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "03"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "04"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "05"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "06"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "07"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "08"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "09"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "10"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "11"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "12"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "13"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "14"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "15"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "16"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "17"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "18"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "19"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "20"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "21"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "22"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "23"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "24"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "25"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "26"
        dr.Item("Description") = dr.Item("Value")
        dt.Rows.Add(dr)

        SetUpComboTable(dt, False, False, 7, False, qcbTaxAnnFactor)
        ' "00" is both the starting value and the value ClearSelectedTab restores.
        qcbTaxAnnFactor.SelectedValue = "00"
        qcbTaxAnnFactor.Tag = "00"
    End Sub

    ''' <summary>
    ''' Loads the three rate types and defaults to "L". It also sets qmbUnits to "1.00" at the same
    ''' time as that default.
    ''' </summary>
    Private Sub PopulateRateTypes()
        Dim dt As New DataTable("RateTypesTable")
        Dim dr As DataRow
        'Set selected value and make table read only.
        SetUpComboTable(dt, True, False, 7, False, qcbRT)

        dr = dt.NewRow
        dr.Item("Value") = "H"
        dr.Item("Description") = "H - Hourly"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "D"
        dr.Item("Description") = "D - Daily"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "L"
        dr.Item("Description") = "L - Lump Sum"
        dt.Rows.Add(dr)

        SetUpComboTable(dt, False, False, 7, False, qcbRT)
        qcbRT.SelectedValue = "L"
        qcbRT.Tag = "L"
        ' One unit goes with the lump-sum default chosen just above.
        qmbUnits.FormattedValue = "1.00"
    End Sub

    ''' <summary>
    ''' Fills two things with the same codes 0 to 3: the qgSubjectivityCodes grid, which shows each
    ''' code next to its explanation, and the qcbSubjVD dropdown, which shows only the codes.
    ''' </summary>
    Private Sub PopulateSubjectivityCodes()
        With qgSubjectivityCodes
            ' Four rows are added before any cell is written. In the SetCellValue calls that
            ' follow, the second argument steps through rows 0 to 3, and the first picks the code
            ' column (0) or the text column (1).
            .Rows.Add(4)
            .SetCellValue(0, 0, "0")
            .SetCellValue(1, 0, "Not a Section 125 salary reduction deduction.")
            .SetCellValue(0, 1, "1")
            .SetCellValue(1, 1, "Section 125 deduction that reduces income subject to federal income tax, state income tax, OASDI, and Medicare.")
            .SetCellValue(0, 2, "2")
            .SetCellValue(1, 2, "Section 125 deduction that reduces income subject to federal and state tax, but not to OASDI and Medicare.")
            .SetCellValue(0, 3, "3")
            .SetCellValue(1, 3, "Section 125 deduction that reduces income subject to federal income tax, OASDI, and Medicare.")
        End With

        ' The dropdown holds the bare codes, and the grid above supplies their meaning.
        Dim dt As New DataTable("SubjectivityCodesTable")
        Dim dr As DataRow
        'Set selected value and make table read only.
        SetUpComboTable(dt, True, False, 7, False, qcbSubjVD)

        dr = dt.NewRow
        dr.Item("Value") = "0"
        dr.Item("Description") = "0"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "1"
        dr.Item("Description") = "1"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "2"
        dr.Item("Description") = "2"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "3"
        dr.Item("Description") = "3"
        dt.Rows.Add(dr)

        SetUpComboTable(dt, False, False, 7, False, qcbSubjVD)
        qcbSubjVD.SelectedValue = "0"
        qcbSubjVD.Tag = "0"
    End Sub

    ''' <summary>
    ''' Loads the four SUI codes and defaults to "1", which is also the value ClearSelectedTab
    ''' restores.
    ''' </summary>
    Private Sub PopulateSUI()
        Dim dt As New DataTable("SUITable")
        Dim dr As DataRow
        'Set selected value and make table read only.
        SetUpComboTable(dt, True, False, 7, False, qcbSUI)

        dr = dt.NewRow
        dr.Item("Value") = "0"
        dr.Item("Description") = "0 - Exempt"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "1"
        dr.Item("Description") = "1 - Regular funding"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "2"
        dr.Item("Description") = "2 - Special federal funding"
        dt.Rows.Add(dr)

        dr = dt.NewRow
        dr.Item("Value") = "3"
        dr.Item("Description") = "3 - CETA/job sharings progs"
        dt.Rows.Add(dr)

        SetUpComboTable(dt, False, False, 7, False, qcbSUI)
        qcbSUI.SelectedValue = "1"
        qcbSUI.Tag = "1"
    End Sub

    ''' <summary>
    ''' Reloads cboPayLocation only when CurrDist is numeric and differs from _LocationDist, which
    ''' caches the district last loaded.
    ''' </summary>
    Private Sub PopulateLocations()


        'Populate Pay location dropdown
        If IsNumeric(CurrDist) = True AndAlso _LocationDist <> CurrDist Then
            ' The table is emptied before the server call, so a failed or empty fetch leaves the
            ' dropdown empty rather than showing another district's locations.
            _LocationTable.Clear()


            With cboPayLocation
                'Grab server call results and put into local array
                _Locations = GlobalServerCalls.GetLocationRecords(EntryPoint._HRSocketProxy, CurrDist, "")
                'Fill table with code descriptions as text and value  
                SetUpComboTable(_LocationTable, True, True, 7, False, cboPayLocation)

                ' Only the first record's DiNo is checked to decide whether the fetch returned
                ' real locations.
                If Not IsNothing(_Locations) AndAlso _Locations(0).DiNo IsNot Nothing Then
                    'Local variable for tracking district changes.
                    _LocationDist = GlobalServerCalls._LocationDist
                    For i As Integer = 0 To UBound(_Locations)
                        Dim dr As DataRow = _LocationTable.NewRow
                        ' The location number is left-padded with zeros to four digits. For
                        ' example, location 7 gets Value "0007" and Description "0007 - " followed
                        ' by its name.
                        dr.Item("Value") = _Locations(i).No.ToString.PadLeft(4, "0"c)
                        dr.Item("Description") = _Locations(i).No.ToString.PadLeft(4, "0"c) & " - " & _Locations(i).Name
                        _LocationTable.Rows.Add(dr)
                    Next
                Else
                    ' Resetting the cache means the next call with the same district tries the
                    ' fetch again.
                    _LocationDist = ""

                End If
                'Set selected value and make table read only.
                SetUpComboTable(_LocationTable, False, _LocationTable.Rows.Count = 0, 7, True, cboPayLocation, False, True)

            End With
        End If

    End Sub

    ''' <summary>
    ''' Delegates to the shared modGlobal loader; the trailing two-space string is passed through as
    ''' given.
    ''' </summary>
    Private Sub PopulateDistricts()
        'Populate district dropdown
        modGlobal.LoadDistrictDropdown(cmbDistrict, True, False, "  ")

    End Sub

#Region "AccountHelpers"
    ''' <summary>
    ''' Empties the line grid that belongs to the current tab and renumbers it. Tab 1 is the
    ''' financial accounts and tab 2 the selected volunteer deductions; any other currTab value
    ''' changes nothing.
    ''' </summary>
    Private Sub ClearAccounts()

        Try
            Select Case currTab
                Case 1
                    _FinancialAccountsTable.Rows.Clear()
                    RenumberLines()
                Case 2
                    _VDSelectedTable.Rows.Clear()
                    RenumberLinesVD()
            End Select
        Catch ex As Exception
            'Do nothing
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Resets every control listed in _ClearControls. Each control is cleared in its own Try, so
    ''' one failure does not stop the rest.
    ''' </summary>
    Private Sub ClearSelectedTab()
        Dim ctlLoop As Control

        If _ClearControls IsNot Nothing Then
            'Clear any controls defined in _ClearControls
            For Each ctlLoop In _ClearControls
                Try

                    ' Select Case True runs only the first branch whose type test matches. A
                    ' control that passes several of these tests is therefore cleared the way its
                    ' earliest matching branch says.
                    Select Case True
                        Case TypeOf ctlLoop Is TELTANORMoneyTextBoxControl
                            DirectCast(ctlLoop, TELTANORMoneyTextBoxControl).ClipText = ""
                        Case TypeOf ctlLoop Is TELTANORTextBox
                            DirectCast(ctlLoop, TELTANORTextBox).Clear()
                        Case TypeOf ctlLoop Is TELTANORLabel
                            DirectCast(ctlLoop, TELTANORLabel).Text = ""
                        Case TypeOf ctlLoop Is TELTANORCheckBox
                            DirectCast(ctlLoop, TELTANORCheckBox).Checked = False
                        Case TypeOf ctlLoop Is TELTANORDateTimePicker
                            DirectCast(ctlLoop, TELTANORDateTimePicker).ClearDate()
                        Case TypeOf ctlLoop Is TELTANORAccountClass
                            DirectCast(ctlLoop, TELTANORAccountClass).ClipText = ""
                        Case TypeOf ctlLoop Is TELTANORComboBox
                            Dim curname = DirectCast(ctlLoop, TELTANORComboBox).Name
                            ' A combo with no Tag ends up with no selection. One filled by the
                            ' Populate routines goes back to the default they stored in Tag, for
                            ' example "R" for qcbTaxCalcType.
                            If DirectCast(ctlLoop, TELTANORComboBox).Tag Is Nothing Then
                                DirectCast(ctlLoop, TELTANORComboBox).SelectedIndex = -1
                            Else
                                DirectCast(ctlLoop, TELTANORComboBox).SelectedValue = DirectCast(ctlLoop, TELTANORComboBox).Tag.ToString
                            End If

                        Case TypeOf ctlLoop Is MaskedTextBox
                            DirectCast(ctlLoop, MaskedTextBox).Clear()
                        Case Else
                            'do nothing
                    End Select

                Catch ex As Exception
                    'do nothing; problem clearing, but no need to bother user
                End Try
            Next
        End If

    End Sub

#End Region

#Region "Volunteer Deduction methods"

    ''' <summary>
    ''' Setting this property also rebuilds the qcbVolDed dropdown through LoadVolDeds, so assigning
    ''' an empty array empties the list.
    ''' </summary>
    Public Property VolDeds() As GlobalServerCalls.VolDed()
        Get
            Return _VolDeds
        End Get
        Set(ByVal Value As GlobalServerCalls.VolDed())
            _VolDeds = Value
            LoadVolDeds()
        End Set
    End Property

    ''' <summary>
    ''' Fetches the district's volunteer deductions only when CurrDist differs from _VolDedDi, the
    ''' district last fetched.
    ''' </summary>
    Private Sub PopulateVolDeds()

        If Not _FormIsClosing Then

            If _VolDedDi <> CurrDist Then

                Try
                    VolDeds = GlobalServerCalls.CallForVolDeds(EntryPoint._HRSocketProxy, CurrDist)
                    ' The cache is updated only after a successful fetch. After a failure
                    ' _VolDedDi keeps its old value, so the next call tries again.
                    _VolDedDi = CurrDist
                Catch ex As Exception
                    'Empty the dropdown so no deductions from another district remain selectable
                    VolDeds = New GlobalServerCalls.VolDed() {}
                End Try

                Exit Sub

            End If


        End If

    End Sub
    ''' <summary>
    ''' Rebuilds _VolDedTable from _VolDeds, skipping padded codes already present. Any exception is
    ''' swallowed.
    ''' </summary>
    Private Sub LoadVolDeds()
        If Not _FormIsClosing Then
            Try
                'The volunteer deduction code is defined as six bytes in the Pay Types group file (file #6).
                'The first two bytes are usually, "07".  The next four bytes are the volunteer deduction code
                'defined by the user and assigned to the particular deduction.  The codes are padded to six
                'characters so that they can be matched when searching.
                'This is done because the volunteer deduction codes delivered in the Pay Types table do not
                'include leading zeros and are generally not four digits long
                _VolDedTable.Clear()

                ' Unlike the other lists, this first call passes a seventh argument, and the rows
                ' below also fill a Tag column.
                SetUpComboTable(_VolDedTable, True, False, 7, False, qcbVolDed, True)
                With qcbVolDed
                    ' Three checks must all pass before any row is added: the array is non-empty,
                    ' its first element exists, and that element's code is not blank.
                    If _VolDeds.Length Then
                        If _VolDeds(0) IsNot Nothing Then
                            If Trim(_VolDeds(0).Code) <> "" Then
                                For Each pt As GlobalServerCalls.VolDed In _VolDeds
                                    Dim temprowval = Trim(pt.Code)
                                    Dim Rowvalue As String = CoreRoutines.GetFixedLengthString(temprowval, 6, " "c, True)

                                    Dim TempSearchString As String = "Value = " & "'" & Rowvalue & "'"
                                    Dim DupCheckView As New DataView(_VolDedTable, TempSearchString, "Value", DataViewRowState.CurrentRows)
                                    'If this is not a duplicate, add the deduction record to the table.
                                    If DupCheckView.Count = 0 Then
                                        Dim dr As DataRow = _VolDedTable.NewRow
                                        dr.Item("Value") = Rowvalue
                                        dr.Item("Description") = Rowvalue & " - " & pt.Name.TrimEnd()
                                        ' The trimmed abbreviation is stored with the row so it
                                        ' travels with the code when the row is picked.
                                        dr.Item("Tag") = Trim(pt.Abbr)
                                        _VolDedTable.Rows.Add(dr)
                                    End If

                                Next
                            End If
                        End If

                    End If
                End With

                'Set selected value and make table read only.
                SetUpComboTable(_VolDedTable, False, _VolDedTable.Rows.Count = 0, 7, True, qcbVolDed)

            Catch ex As Exception
                'Do nothing
            End Try
        End If

    End Sub

#Region "VDSelected Methods"
    ''' <summary>
    ''' Rebuilds the schema of _VDSelectedTable from scratch and binds it to qgVDSelected. All
    ''' columns hold strings, including the two amounts.
    ''' </summary>
    Private Sub SetupVDSelectedTable()
        With _VDSelectedTable

            .Clear()
            ' The key must be dropped before Columns.Clear, because a DataTable will not remove a
            ' column that belongs to its primary key.
            .PrimaryKey = Nothing
            .Columns.Clear()
            Dim mycol As DataColumn

            mycol = .Columns.Add(C_VDCODE, Type.GetType("System.String"))
            mycol.Caption = "Code"

            Dim pk(0) As DataColumn
            pk(0) = mycol
            ' With the code column as primary key, adding a second row with the same code throws a
            ' ConstraintException. The add and update handlers check for this with VolDedIsInGrid
            ' first.
            .PrimaryKey = pk

            mycol = .Columns.Add(C_VDNAME, Type.GetType("System.String"))
            mycol.Caption = "Name"

            mycol = .Columns.Add(C_VDABBR, Type.GetType("System.String"))
            mycol.Caption = "Abbr"

            mycol = .Columns.Add(C_VDEEAMOUNT, Type.GetType("System.String"))
            mycol.Caption = "Employee"
            mycol = .Columns.Add(C_VDERAMOUNT, Type.GetType("System.String"))
            mycol.Caption = "Employer"

            mycol = .Columns.Add(C_VDS1, Type.GetType("System.String"))
            mycol.Caption = "S"

            qgVDSelected.DataSource = _VDSelectedTable

        End With

    End Sub
    ''' <summary>
    ''' Removes the grid's current row and then moves the cursor to a neighbouring row.
    ''' </summary>
    Private Sub btnRemoveEntryVD_Click(sender As Object, e As EventArgs) Handles btnRemoveEntryVD.Click

        Try
            'Get index of selected row
            DisplayStatus("")
            If qgVDSelected.CurrentCell Is Nothing Then Exit Sub

            ' The grid row index is used directly as the table row index, so this relies on the
            ' grid showing _VDSelectedTable rows in table order.
            Dim selectedrow As Int32 = qgVDSelected.CurrentCell.RowIndex
            Dim selectedData As DataRow = _VDSelectedTable.Rows(selectedrow)
            'Remove DV from grid
            _VDSelectedTable.Rows(selectedrow).Delete()
            ' AcceptChanges removes the deleted row outright, so the later rows move up one index
            ' before the cursor is placed.
            _VDSelectedTable.AcceptChanges()

            'Run calcs
            UpdateVDTotal()

            'Renumber lines after any kind of change
            RenumberLinesVD()

            'Set position of next record
            With qgVDSelected


                ' The cursor stays at the same index, which now holds the row that followed the
                ' deleted one. If the last row was deleted, the cursor moves up one: for example,
                ' removing index 4 of 5 rows leaves 4, so it moves to index 3.
                If .Rows.Count > 0 Then
                    If selectedrow < .Rows.Count Then
                        .CurrentCell = .Rows(selectedrow).Cells(0)
                    Else
                        .CurrentCell = .Rows(.Rows.Count - 1).Cells(0)
                    End If
                End If

            End With

        Catch ex As Exception
            'do nothing
        End Try

    End Sub


    ''' <summary>
    ''' Validates the chosen code and the two amounts, then appends a row built by MakeVDDataRow and
    ''' selects it.
    ''' </summary>
    Private Sub btnAddEntryVD_Click(sender As Object, e As EventArgs) Handles btnAddEntryVD.Click
        Try
            DisplayStatus("")

            ' At most 48 deduction lines can be added.
            If _VDSelectedTable.Rows.Count = 48 Then
                DisplayStatus("Maximum 48 rows have already been added")
                Exit Sub
            End If

            If qcbVolDed.SelectedValue Is Nothing Then
                DisplayStatus("Please select a code first")
                Exit Sub
            End If
            Dim newCODE As String = qcbVolDed.SelectedValue.ToString

            Dim newEEAMOUNT As Decimal
            ' TryParse leaves 0 in the variable when the text does not parse, so a blank box
            ' counts as a zero amount.
            Decimal.TryParse(qmbEE1.FormattedValue, newEEAMOUNT)
            Dim newERAMOUNT As Decimal
            Decimal.TryParse(qmbER1.FormattedValue, newERAMOUNT)


            ' At least one amount must be non-zero. For example, employee "25.00" with a blank
            ' employer box gives 25 and 0, and the row is accepted.
            If newEEAMOUNT = 0 AndAlso newERAMOUNT = 0 Then
                DisplayStatus("You must enter either an Employee-deducted amount, an Employer-paid amount, or both")
                Exit Sub
            End If

            'Check for duplicate code
            Dim ind As Int32

            ' VolDedIsInGrid returns the 0-based index of the existing line through ind, and the
            ' message shows it as 1-based.
            If VolDedIsInGrid(newCODE, ind) Then
                DisplayStatus("this code is already in the grid in line " & (ind + 1).ToString)
                Exit Sub
            End If

            Dim newDataRow As DataRow = MakeVDDataRow()
            ' A Nothing from MakeVDDataRow ends the add without changing the table.
            If newDataRow Is Nothing Then Exit Sub

            'Add to grid
            _VDSelectedTable.Rows.Add(newDataRow)
            _VDSelectedTable.AcceptChanges()

            'Update amount total and total display
            UpdateVDTotal()

            'Renumber lines after any kind of change
            RenumberLinesVD()

            With qgVDSelected
                If .Rows.Count > 0 Then
                    .CurrentCell = .Rows(.Rows.Count - 1).Cells(0)
                End If
            End With

        Catch ex As Exception
            'do nothing
        End Try

    End Sub

    ''' <summary>
    ''' Overwrites the current grid row with values from the input boxes and keeps it in the same
    ''' position. The checks are the same as for adding, but they run outside the Try.
    ''' </summary>
    Private Sub btnUpdateSelectedRowVD_Click(sender As Object, e As EventArgs) Handles btnUpdateSelectedRowVD.Click
        'update values in selected row from input boxes
        DisplayStatus("")
        If qgVDSelected.CurrentCell Is Nothing Then Exit Sub

        If qcbVolDed.SelectedValue Is Nothing Then
            DisplayStatus("Please select a code first")
            Exit Sub
        End If
        Dim newCODE As String = qcbVolDed.SelectedValue.ToString

        Dim newEEAMOUNT As Decimal
        Decimal.TryParse(qmbEE1.FormattedValue, newEEAMOUNT)
        Dim newERAMOUNT As Decimal
        Decimal.TryParse(qmbER1.FormattedValue, newERAMOUNT)

        If newEEAMOUNT = 0 AndAlso newERAMOUNT = 0 Then
            DisplayStatus("You must enter either an Employee-deducted amount, an Employer-paid amount, or both")
            Exit Sub
        End If

        Try
            Dim ind As Int32
            'Check for duplicate code
            Dim mySelectedData As DataRow = _VDSelectedTable.Rows(qgVDSelected.CurrentCell.RowIndex)
            Dim newDataRow As DataRow = MakeVDDataRow()
            If Not newDataRow Is Nothing Then
                ' The duplicate check runs only when the code changes, so saving a row with its
                ' own code does not match itself.
                If mySelectedData.Item(C_VDCODE).ToString <> newDataRow.Item(C_VDCODE).ToString Then
                    If VolDedIsInGrid(newCODE, ind) Then
                        DisplayStatus("this code is already in the grid in line " & (ind + 1).ToString)
                        Exit Sub
                    End If
                End If

                ' Values are copied by column index, so MakeVDDataRow must produce its columns in
                ' the same order as SetupVDSelectedTable defines them.
                For i As Int32 = 0 To _VDSelectedTable.Columns.Count - 1
                    mySelectedData(i) = newDataRow.Item(i)
                Next

                _VDSelectedTable.AcceptChanges()
                'Update amount total and total display
                UpdateVDTotal()
            End If


            'Renumber lines after any kind of change
            RenumberLinesVD()


        Catch ex As Exception
            'do nothing
        End Try

    End Sub
#End Region
#End Region

End Class
