' Provides a search panel for payroll ("PAY") warrants: the user picks district, fiscal year,
' warrant number range, date range and status, and can also enter an employee ID or SSN.
' PerformSearch validates these criteria, saves them into the WARPYC preset object, builds a
' WarrantSearchParms and fetches records through _MySocketProxy. DisplayWarrants fills the results
' grid and keeps each WarrantRecord in its row's Tag, and ShowSelectedWarrant later reads that Tag
' to open frmWARPYC as a dialog. The Load handler restores the saved presets, so the last criteria
' reappear when the control is loaded. The _ssn field links employee lookup, validation and the
' search call, and its content decides whether the SSN search is used.
Imports Microsoft.VisualBasic
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI.Controls.SharedClasses
Imports QSSGUI = TELTANORSystem.GUI.Controls
Imports TELTANORConstantsAndStructures = TELTANORSystem.ConstantsAndStructures

''' <summary>
''' Each instance keeps its own district, year and SSN state, while the status code table is shared
''' by all instances.
''' </summary>
Public Class ucPAYWarrantSearch

#Region "Constructor stuff"

    ''' <summary>
    ''' Runs once before any instance is created, so the shared status table is filled exactly once
    ''' and its Add calls never meet an existing key.
    ''' </summary>
    Shared Sub New()
        InitStatusDictionary()
    End Sub

    ''' <summary>
    ''' InitializeComponent must run before PerformStartupChores, because the startup work fills and
    ''' configures the designer controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.InitializeComponent()

        Me.Dock = DockStyle.Fill

        Me.PerformStartupChores()
    End Sub

#End Region

#Region "Data Members"
    ''' <summary>
    ''' Fills the shared code-to-name table that feeds both the status dropdown and
    ''' GetStatusDescFromCode. PopulateStatusCodes lists the entries in the dictionary's enumeration
    ''' order, and index 0, which it and ClearSearchPanel select as the default, is whichever entry
    ''' enumerates first.
    ''' </summary>
    Private Shared Sub InitStatusDictionary()
        Dim dict_status As Dictionary(Of String, String) = StatusDictionary
        With dict_status
            .Add("A", "All")
            .Add("O", "Outstanding")
            .Add("C", "Cancelled")
            .Add("S", "Stopped")
            .Add("V", "Voided")
            .Add("X", "Outlawed")
            .Add("R", "Redeemed")
        End With
    End Sub

    ''' <summary>
    ''' A single dictionary serves every instance, and the getter hands out this same object, so a
    ''' change made through StatusDictionary is seen by all instances.
    ''' </summary>
    Private Shared _statusDictionary As Dictionary(Of String, String) = New Dictionary(Of String, String)
    Public Shared Property StatusDictionary As Dictionary(Of String, String)
        Get
            Return _statusDictionary
        End Get
        Private Set(value As Dictionary(Of String, String))
            _statusDictionary = value
        End Set
    End Property

    ''' <summary>
    ''' These start from the logged-on user's district and year, and the combo selection handler
    ''' overwrites them as the selections change.
    ''' </summary>
    Private _currDist As String = TELTANORClass.UserDiNo
    Private _currFY As String = TELTANORClass.UserYear
    Private _SSNFormat As String
    ''' <summary>
    ''' PerformSearch writes the last criteria into this preset object, and the Load handler reads
    ''' them back.
    ''' </summary>
    Private ReadOnly _currPresets As WarrantPresets.WARPYCPresets = WarrantPresets.DefaultWarrantPresets.WARPYC
    Private _currWarrant As WarrantManager.WarrantRecord
    ''' <summary>
    ''' Holds the normalized employee ID or SSN, nine characters long, and Space(9) means no
    ''' employee filter. ValidateSearchParms compares it with the textbox to tell whether the entry
    ''' has changed since it was last normalized.
    ''' </summary>
    Private _ssn As String = ""
    ''' <summary>
    ''' While this is True, HandleNumericFieldsValidating leaves the status line alone, so the field
    ''' formatting triggered during validation does not wipe validation messages.
    ''' </summary>
    Private _KeepMsg As Boolean
    Private zerodate As Date = QSSGUI.TELTANORDateTimePicker.ZERO_DATE 'work around

#End Region

#Region "Public Properties"
    Public Property CurrDist As String
        Get
            Return _currDist
        End Get
        Set(value As String)
            _currDist = value
            ' Setting district "00" also switches the status filter to "V" (Voided). Errors from
            ' that selection are swallowed, and the district has already been stored by then.
            Try
                If value = "00" Then
                    SelectItemByTag(cmbStatus, "V")
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

    Public Property CurrFY As String
        Get
            Return _currFY
        End Get
        Set(value As String)
            _currFY = value
        End Set
    End Property

    Friend ReadOnly Property CurrPresets As WarrantPresets.WARPYCPresets
        Get
            Return _currPresets
        End Get
    End Property

    Public Property CurrWarrant As WarrantManager.WarrantRecord
        Get
            Return _currWarrant
        End Get
        Set(value As WarrantManager.WarrantRecord)
            _currWarrant = value
        End Set
    End Property
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Opens the detail dialog for the grid's current row, using the WarrantRecord that
    ''' DisplayWarrants stored in the row Tag. Any failure while reading the row ends the method
    ''' quietly, and records whose district is "00" are never opened.
    ''' </summary>
    Private Sub ShowSelectedWarrant()
        Try
            Me.CurrWarrant = grdSearchResults.Rows(grdSearchResults.GetCurrentRow).Tag
        Catch ex As Exception
            Exit Sub
        End Try
        If CurrWarrant Is Nothing Then Exit Sub

        If CurrWarrant.Value.DiNo = "00" Then
           Exit Sub
        Else
            ' frmWARPYC is used as the default form instance: it receives district, year and
            ' record, builds its display with DisplayData, and is shown modally and then disposed.
            With frmWARPYC
                .CurrDist = CurrWarrant.Value.DiNo
                .CurrFY = CurrWarrant.Value.YrNo
                .CurrWarrantRecord = CurrWarrant
                frmWARPYC.DisplayData()
                Try
                    frmWARPYC.ShowDialog()
                    frmWARPYC.Dispose()
                Catch ex As InvalidOperationException
                Catch ex As Exception
                End Try
            End With
        End If
    End Sub

    ''' <summary>
    ''' Checks the criteria in order and stops at the first failure, posting the reason to the main
    ''' form's status line and often focusing the control at fault. As a side effect it reformats
    ''' the numeric boxes and rewrites _ssn and txtEmployeeID, so PerformSearch must call it before
    ''' it reads those values.
    ''' </summary>
    Private Function ValidateSearchParms() As Boolean
        DisplayStatusInMainForm("Validating entries ...")

        ' Runs the same formatting as the Validating handlers. Each call gets a fresh
        ' CancelEventArgs, so a rejected SSN length sets Cancel on an object nobody reads, and
        ' validation carries on.
        FormatNumericFields()

        DisplayStatusInMainForm("Validating entries ...")

        ' A search with no district, or with a non-numeric year, must be narrowed by a numeric
        ' 'Warrant from' value.
        If (Trim(CurrDist) = "") OrElse Not IsNumeric(Me.cmbFY.Text) Then
            If Not IsNumeric(txtWarrantFrom.Text) Then
                DisplayStatusInMainForm("A search in all districts or all years must be limited by warrant number (individual or range)")
                Return False
            End If
        End If

        ' For a specific district other than "00" that has a year, this confirms the district and
        ' year exist. The district is padded to three characters with "0" and the year is expanded
        ' to its full form before the lookup.
        If (Trim(CurrDist) <> "") AndAlso (CurrDist <> "00") AndAlso (Trim(CurrFY) <> "") Then
            Dim dconame As String = CoreRoutines.GetFixedLengthString(CurrDist, 3, "0"c, False)
            Dim fy As String = getFullYear(CurrFY)
            Dim diObject As GlobalServerCalls.GLDSYSDistrict = GetGLDSYSDistrictObject(dconame, fy)
            If diObject Is Nothing Then
                DisplayStatusInMainForm("The selected Dist/FY information is not available")
                Return False
            End If
        End If

        ' 'Warrant to' on its own is rejected, and when both values are numeric 'to' must not be
        ' below 'from'. For example, from 500 to 200 fails, while from 500 with an empty 'to'
        ' passes and later collapses to the single number 500.
        If IsNumeric(txtWarrantFrom.Text) Then
            If IsNumeric(txtWarrantTo.Text) Then
                If CInt(Trim(txtWarrantTo.Text)) < CInt(Trim(txtWarrantFrom.Text)) Then
                    DisplayStatusInMainForm("'Warrant from' value should be less/equal to 'Warrant to'")
                    txtWarrantTo.Focus()
                    Return False
                End If
            End If
        Else
            If IsNumeric(txtWarrantTo.Text) Then
                DisplayStatusInMainForm("Please enter the 'Warrant from' value")
                txtWarrantTo.Focus()
                Return False
            End If
        End If

        ' An empty end date skips this check, and PerformSearch then copies the start date into
        ' it.
        If Not isZeroDate(qdtEndDate.DateOnScreen) AndAlso qdtEndDate.DateOnScreen < qdtStartDate.DateOnScreen Then
            DisplayStatusInMainForm("'Date from' value should be less/equal to 'Date to'")
            qdtStartDate.Focus()
            Return False
        End If

        ' Non-numeric text clears both the box and the filter. Numeric text is normalized again
        ' only when it differs from _ssn. Up to six characters are zero-padded to six and then
        ' space-padded to nine, so "1234" gains two zeros and three spaces. Exactly nine
        ' characters are kept as an SSN, and seven or eight drop the filter.
        If Not IsNumeric(txtEmployeeID.Text) Then
            txtEmployeeID.Text = ""
            _ssn = Space(9)
        Else
            If txtEmployeeID.Text <> _ssn Then
                If txtEmployeeID.Text.Length <= 6 Then
                    _ssn = CoreRoutines.GetFixedLengthString(CoreRoutines.GetFixedLengthString(Trim(txtEmployeeID.Text), 6, "0"c, False), 9, " "c, True)
                ElseIf txtEmployeeID.Text.Length = 9 Then
                    _ssn = txtEmployeeID.Text
                Else
                    _ssn = Space(9)
                End If
            End If

        End If

        ' Shows the normalized value without its trailing spaces.
        txtEmployeeID.Text = _ssn.TrimEnd

        ' An employee filter is only accepted together with a specific district, not a blank one
        ' or "00".
        If IsNumeric(_ssn) Then
            If Trim(CurrDist) = "" OrElse CurrDist = "00" Then
                DisplayStatusInMainForm("To search by Employee ID or SSN, a District must be selected")
                cmbDistrict.Focus()
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Every message of this control goes through the main form's status line. PerformSearch passes
    ''' Nothing, and the Validating handler passes an empty string, before starting new work.
    ''' </summary>
    Private Sub DisplayStatusInMainForm(ByVal msg As String)
        _mainForm.DisplayStatus(msg)
    End Sub

    ''' <summary>
    ''' Applies the Validating logic to the three numeric boxes even if focus never left them, so
    ''' their values are padded or cleared before they are checked.
    ''' </summary>
    Private Sub FormatNumericFields()
        HandleNumericFieldsValidating(txtWarrantFrom, New System.ComponentModel.CancelEventArgs)
        HandleNumericFieldsValidating(txtWarrantTo, New System.ComponentModel.CancelEventArgs)
        HandleNumericFieldsValidating(txtEmployeeID, New System.ComponentModel.CancelEventArgs)
    End Sub

    ''' <summary>
    ''' Loads the icon and tooltip, fills the district, year and status dropdowns, clears the dates
    ''' and results, then applies security rules to the district and year combos. Column 10 is
    ''' addressed here by position, while DisplayWarrants finds its columns by name.
    ''' </summary>
    Private Sub PerformStartupChores()
        Me.btnEmpSearch.Image = TELTANORGlobal.GetTELTANORIcon("icoQSSPERPAYQUERY24").ToBitmap
        Me.ToolTip1.SetToolTip(Me.btnEmpSearch, "Search for Employee")

        LoadDistrictDropdown(cmbDistrict, True, True, "  ")
        PopulateFiscalYears()
        PopulateStatusCodes()
        ResetDates()
        ClearResultsGrid()
        EnableDisableDistFYChange()

        Me.grdSearchResults.Columns(10).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    Private Sub EnableDisableDistFYChange()
        ' Security rights decide editability: the district needs the WARPAY change-district right,
        ' and the year is locked when WARPYC restricts the user to the logon year.
        Me.cmbDistrict.Editable = UserSecurityManager.USERSEC_WARPAY.CanChangeDistrict
        Me.cmbFY.Editable = Not UserSecurityManager.USERSEC_WARPYC.RestrictToLogonYear
    End Sub

    Private Sub ResetDates()
        With qdtStartDate
            .Style = TELTANORConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.OneHanded
            .ClearDate()
        End With
        With qdtEndDate
            .Style = TELTANORConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.OneHanded
            .ClearDate()
        End With
    End Sub

    ''' <summary>
    ''' Item 0 is a blank entry, so a year's list index is its position in GetValidYears plus one.
    ''' For example, if the logon year is the second valid year, count is 2 at that point and index
    ''' 2 is selected. If the logon year is not found, the blank entry at index 0 stays selected.
    ''' </summary>
    Private Sub PopulateFiscalYears()
        Dim fiscal_years() As String = UserSecurityManager.USERSEC_CHGFY.GetValidYears
        Dim iLogonYear As Integer = 0
        With Me.cmbFY
            .Items.Clear()
            .AddItem("", "")
            Dim count As Integer = 1
            For Each yr As String In fiscal_years
                .AddItem(yr, yr)
                If yr = UserSecurityManager.USERSEC_CHGFY.LogonYear.ToString Then iLogonYear = count
                count += 1
            Next
            .SelectedIndex = iLogonYear
            ' Enabled comes from USERSEC_CHGFY, while Editable is set later from USERSEC_WARPYC,
            ' and both limit whether the user can pick another year.
            .Enabled = UserSecurityManager.USERSEC_CHGFY.AllowChange
        End With
    End Sub

    ''' <summary>
    ''' Each item shows "code - name" and is tagged with the bare code, for example text "O -
    ''' Outstanding" with tag "O". PerformSearch reads both the text and the tag.
    ''' </summary>
    Private Sub PopulateStatusCodes()
        With Me.cmbStatus
            For Each pair As KeyValuePair(Of String, String) In StatusDictionary
                Dim desc As String = pair.Key & " - " & pair.Value
                .AddItem(desc, pair.Key)
            Next
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Blank or whitespace input returns vbNullString. Any other code is looked up untrimmed with
    ''' the dictionary's default comparison, so " O" gives Nothing, as does any code not in the
    ''' table.
    ''' </summary>
    Public Shared Function GetStatusDescFromCode(ByVal code As String) As String
        If String.IsNullOrEmpty(Trim(code)) Then Return vbNullString
        Dim desc As String = Nothing
        If StatusDictionary.ContainsKey(code) Then
            desc = StatusDictionary(code)
        End If
        Return desc
    End Function

    ''' <summary>
    ''' Runs a search: validate, save the criteria to the presets, build the parameters, fetch,
    ''' report the count and fill the grid. The presets keep the raw screen values, while the
    ''' parameters carry padded forms.
    ''' </summary>
    Friend Sub PerformSearch()
        DisplayStatusInMainForm(Nothing)
        ' Keeps validation messages visible while ValidateSearchParms runs the field formatting.
        _KeepMsg = True

        If Not ValidateSearchParms() Then
            _KeepMsg = False
            Exit Sub
        End If

        _KeepMsg = False
        DisplayStatusInMainForm(Nothing)

        With Me.CurrPresets
            .di = Format(GetSelectedListItemTagString(cmbDistrict), "")
            .fy = Format(GetSelectedListItemTag(cmbFY), "")
            .WarrantFrom = txtWarrantFrom.Text
            .WarrantTo = txtWarrantTo.Text
            .DateFrom = qdtStartDate.DateOnScreen
            .DateTo = qdtEndDate.DateOnScreen
            ' The first character of the combo text is the status code, because every item reads
            ' "code - name".
            .status = Me.cmbStatus.Text.Substring(0, 1)
        End With

        Dim parms As New WarrantManager.WarrantSearchParms()

        ' An empty 'Warrant from' becomes eight spaces, and a number is padded to eight characters
        ' with "0". A non-numeric 'Warrant to' takes the 'from' value, so entering only 500 gives
        ' a range with the same number at both ends.
        With parms
            .WarrantType = "PAY"
            .Dist = GetSelectedListItemTagString(cmbDistrict)
            .FY = GetSelectedListItemTag(cmbFY)
            .WarrantFrom = txtWarrantFrom.Text
            If String.IsNullOrEmpty(.WarrantFrom) Then
                .WarrantFrom = Space(8)
            Else
                .WarrantFrom = CoreRoutines.GetFixedLengthString(.WarrantFrom, 8, "0"c, False)
            End If
            .WarrantTo = txtWarrantTo.Text
            If Not IsNumeric(.WarrantTo) Then
                .WarrantTo = .WarrantFrom
            End If
            .DateFrom = qdtStartDate.DateOnScreen
            .DateTo = qdtEndDate.DateOnScreen
            ' An empty end date collapses the date range onto the start date.
            If isZeroDate(.DateTo) Then
                .DateTo = .DateFrom
            End If
            .Status = GetSelectedListItemTag(cmbStatus)

            ' _ssn was set by ValidateSearchParms. Nine spaces here make GetWarrants choose the
            ' general search instead of the SSN search.
            If IsNumeric(_ssn) Then
                .ssn_empid = CoreRoutines.GetFixedLengthString(Trim(_ssn), 9, " "c, True)
            Else
                .ssn_empid = Space(9)
            End If

            .HandWarrantFlag = " "
        End With

        Dim wars As WarrantManager.WarrantRecords = GetWarrants(parms)

        ' The message adds "(s)" for any count except exactly one, for example "3 warrant
        ' record(s) found". A null result reports none but still reaches DisplayWarrants, which
        ' clears the grid.
        If Not wars Is Nothing Then
            If Not wars.Warrants Is Nothing Then
                Dim ender As String = ""
                If wars.Warrants.Length <> 1 Then
                    ender = "(s)"
                End If
                DisplayStatusInMainForm(wars.Warrants.Length.ToString & " warrant record" & ender & " found")
            Else
                DisplayStatusInMainForm("No warrant records found")
            End If
        Else
            DisplayStatusInMainForm("No warrant records found")
        End If

        DisplayWarrants(wars)

        _KeepMsg = False
    End Sub

    ''' <summary>
    ''' Clears the grid, then adds one row per record, fills its cells by column name and keeps the
    ''' record in the row Tag for ShowSelectedWarrant. Nothing, a null array or an empty array
    ''' leaves the grid empty.
    ''' </summary>
    Friend Sub DisplayWarrants(ByVal warrants As WarrantManager.WarrantRecords)
        Dim grd As QSSGUI.TELTANORGridNET = grdSearchResults
        grd.ClearGrid()
        If warrants Is Nothing Then Exit Sub
        If warrants.Warrants Is Nothing Then Exit Sub
        If warrants.Warrants.Length < 1 Then Exit Sub

        Dim row_no As Integer = 0
        ' Indices are looked up by column name, so this method does not depend on column order.
        Dim colWarrantNumber As Integer = grdSearchResults.Columns("colWarrantNumber").Index
        Dim colDistrict As Integer = grdSearchResults.Columns("colDistrict").Index
        Dim colYear As Integer = grdSearchResults.Columns("colYear").Index
        Dim colDatePaid As Integer = grdSearchResults.Columns("colDatePaid").Index
        Dim colStatus As Integer = grdSearchResults.Columns("colStatus").Index
        Dim colFlag As Integer = grdSearchResults.Columns("colFlag").Index
        Dim colCancelDate As Integer = grdSearchResults.Columns("colCancelDate").Index
        Dim colVendor As Integer = grdSearchResults.Columns("colVendor").Index
        Dim colSSN As Integer = grdSearchResults.Columns("colSSN").Index
        Dim colName As Integer = grdSearchResults.Columns("colName").Index
        Dim colAmount As Integer = grdSearchResults.Columns("colAmount").Index
        Dim colDescription As Integer = grdSearchResults.Columns("colDescription").Index
        Dim colReissueNo As Integer = grdSearchResults.Columns("colReissueNo").Index
        Dim colProcessDate As Integer = grdSearchResults.Columns("colProcessDate").Index
        Dim colProcessID As Integer = grdSearchResults.Columns("colProcessID").Index
        Dim colProcessTime As Integer = grdSearchResults.Columns("colProcessTime").Index
        Dim colRefType As Integer = grdSearchResults.Columns("colRefType").Index
        Dim colRefNo As Integer = grdSearchResults.Columns("colRefNo").Index
        Dim colPerEnd As Integer = grdSearchResults.Columns("colPerEnd").Index
        Dim colComment As Integer = grdSearchResults.Columns("colComment").Index

        For Each warrant As WarrantManager.WarrantRecord In warrants.Warrants
            grd.AddRow()
            grd.SetCellValue(colWarrantNumber, row_no, warrant.Value.No)
            grd.SetCellValue(colDistrict, row_no, warrant.Value.DiNo)
            grd.SetCellValue(colYear, row_no, warrant.Value.YrNo)
            grd.SetCellValue(colDatePaid, row_no, GetDateInStandardTELTANORFomat(warrant.Value.DatePaid))
            grd.SetCellValue(colStatus, row_no, warrant.Value.Status)
            Dim outt As String = warrant.Value.Flag
            ' The grid shows Y for flag "X" and N for anything else.
            outt = IIf(outt = "X", "Y", "N")
            grd.SetCellValue(colFlag, row_no, outt)
            grd.SetCellValue(colCancelDate, row_no, GetDateInStandardTELTANORFomat(warrant.Value.DateStamp))
            grd.SetCellValue(colVendor, row_no, warrant.Value.VeNo)
            outt = warrant.Value.Ssn
            ' The SSN cell stays blank when everything after the first character is nine zeros.
            ' Otherwise it shows the masked form from GetMaskedSSN_GETEMX.
            If outt.Substring(1) <> "000000000" Then
                grd.SetCellValue(colSSN, row_no, GetMaskedSSN_GETEMX(warrant))
            End If
            grd.SetCellValue(colName, row_no, warrant.Value.Name)
            grd.SetCellValue(colAmount, row_no, "$" & FormatNumericString(warrant.Value.Amount, "#,##0.00"))
            ' Null characters are removed from the description before display.
            grd.SetCellValue(colDescription, row_no, (Replace(warrant.Value.Desc, ChrW(0), "")))

            ' Reissue number, process time and reference number appear only when they carry data:
            ' a numeric reissue number, a non-zero process date and a non-blank reference type
            ' respectively.
            If IsNumeric(warrant.Value.ReissueNo) Then
                grd.SetCellValue(colReissueNo, row_no, warrant.Value.ReissueNo)
            Else
                grd.SetCellValue(colReissueNo, row_no, "")
            End If
            grd.SetCellValue(colProcessDate, row_no, GetDateInStandardTELTANORFomat(warrant.Value.ProcessDate))
            grd.SetCellValue(colProcessID, row_no, warrant.Value.ProcessId)
            If Not isZeroDate(warrant.Value.ProcessDate) Then
                grd.SetCellValue(colProcessTime, row_no, HPTimetoStrMulti(warrant.Value.ProcessTime, "HH:mm:ss"))
            Else
                grd.SetCellValue(colProcessTime, row_no, "")
            End If
            outt = warrant.Value.RefType
            grd.SetCellValue(colRefType, row_no, outt)
            If Not String.IsNullOrEmpty(Trim(outt)) Then
                grd.SetCellValue(colRefNo, row_no, warrant.Value.RefNo)
            End If
            If Not isZeroDate(warrant.PeriodEnd) Then
                grd.SetCellValue(colPerEnd, row_no, warrant.PeriodEnd.ToShortDateString)
            End If
            grd.SetCellValue(colComment, row_no, warrant.Comment)
            grd.Rows(row_no).Tag = warrant
            row_no = row_no + 1
        Next
        ' The grid is sorted before row 0 is selected, and a single result opens its detail dialog
        ' at once.
        grd.SortByColumn(0, SortOrder.None)

        If grd.Rows.Count >= 1 Then
            grd.GoToRow(0)
            If grd.Rows.Count = 1 Then
                ShowSelectedWarrant()
            End If
        End If
    End Sub

    Friend Function GetWarrants(ByVal parms As WarrantManager.WarrantSearchParms) As WarrantManager.WarrantRecords
        ' An all-blank ssn_empid picks the general search, and any other value picks the SSN
        ' search.
        If parms.ssn_empid.Trim = "" Then
            Return WarrantManager.SearchWarrants(_MySocketProxy, parms)
        Else
            Return WarrantManager.SearchWarrantsBySSN(_MySocketProxy, parms)
        End If
    End Function

    ''' <summary>
    ''' Resets the criteria to the user's own district and year and to the first status entry. The
    ''' employee ID box and _ssn are left as they are.
    ''' </summary>
    Friend Sub ClearSearchPanel()
        SelectItemByTag(cmbDistrict, TELTANORClass.UserDiNo)
        SelectItemByTag(cmbFY, getFullYear(TELTANORClass.UserYear))
        qdtStartDate.ClearDate()
        qdtEndDate.ClearDate()
        txtWarrantFrom.Clear()
        txtWarrantTo.Clear()
        Me.cmbStatus.SelectedIndex = 0
    End Sub

    Friend Sub ClearResultsGrid()
        With Me.grdSearchResults
            .ClearGrid()
        End With
    End Sub

    Friend Sub ClearAll()
        ClearSearchPanel()
        ClearResultsGrid()
    End Sub
#End Region

#Region "Event handlers"
    Private Sub grdSearchResults_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdSearchResults.CellDoubleClick
        ' RowIndex -1 is the header row, and a double-click there opens nothing.
        If Not e.RowIndex = -1 Then
            ShowSelectedWarrant()
        End If
    End Sub

    Private Sub grdSearchResults_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdSearchResults.KeyUp
        Try
            ' Ctrl+Enter opens the current row, and marking the key handled stops further
            ' processing of it. Errors are shown on the status line.
            If (e.Control And e.KeyCode = Keys.Enter) Then
                If grdSearchResults.GetCurrentRow >= 0 Then
                    e.Handled = True
                    ShowSelectedWarrant()
                End If
            End If
        Catch ex As Exception
            _mainForm.DisplayStatus(ex.Message)
        End Try
    End Sub

    Private Sub HandleNumericFieldsValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmployeeID.Validating, txtWarrantTo.Validating, txtWarrantFrom.Validating
        ' Clears the status line unless a search is validating, and erases non-numeric text. A
        ' nine-character employee ID stays as typed, up to six characters are zero-padded to six,
        ' and seven or eight are rejected with Cancel while focus stays in the box. Warrant
        ' numbers go through GetFormattedNumericValue.
        If Not _KeepMsg Then DisplayStatusInMainForm("")

        If sender Is Nothing Then Exit Sub
        Dim txt As TELTANORTextBox = sender

        If Not IsNumeric(txt.Text) Then
            txt.Clear()
            Exit Sub
        End If

        If txt.Name = "txtEmployeeID" Then

            Dim temp As String = Trim(txtEmployeeID.Text)
            If temp.Length = 9 Then
            ElseIf temp.Length <= 6 Then
                temp = CoreRoutines.GetFixedLengthString(temp, 6, "0"c, False)
                txt.Text = temp
            Else
                DisplayStatusInMainForm("SSN must have 9 digits")
                e.Cancel = True
                txtEmployeeID.SelectAll()
                txtEmployeeID.Focus()
            End If

        ElseIf txt.Name = "txtWarrantTo" Then
            txt.Text = GetFormattedNumericValue(txt.Text, 0, 8)
        ElseIf txt.Name = "txtWarrantFrom" Then
            txt.Text = GetFormattedNumericValue(txt.Text, 0, 8)
        End If

    End Sub

    Private Sub DistFYSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDistrict.SelectedIndexChanged, cmbFY.SelectedIndexChanged
        If sender Is Nothing Then Exit Sub
        ' The sender's name tells the two combos apart: a name containing "FY" updates CurrFY, and
        ' any other name updates CurrDist, whose setter may also change the status filter.
        If CType(sender, QSSGUI.TELTANORComboBox).Name.Contains("FY") Then
            CurrFY = GetSelectedListItemTag(cmbFY)
        Else
            CurrDist = GetSelectedListItemTagString(cmbDistrict)
        End If

    End Sub

    ''' <summary>
    ''' Restores the last search's criteria from the presets. When the district is changeable, the
    ''' preset district is used, plus the preset status if it is set and the status combo is
    ''' editable; otherwise the current district is used. The year follows the same split, and a
    ''' non-numeric preset year falls back to the blank entry. An exception skips every remaining
    ''' field.
    ''' </summary>
    Private Sub ucPAYWarrantSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If cmbDistrict.Enabled = True AndAlso cmbDistrict.Editable Then
                SelectItemByString(cmbDistrict, _currPresets.di, True, True, -1)
                If cmbStatus.Editable AndAlso Not String.IsNullOrEmpty(Trim(_currPresets.status)) Then
                    SelectItemByString(cmbStatus, _currPresets.status, True, True, -1)
                End If
            Else
                SelectItemByString(cmbDistrict, _currDist, True, True, -1)
            End If
            If cmbFY.Enabled = True AndAlso cmbFY.Editable Then

                If IsNumeric(_currPresets.fy) Then
                    SelectItemByString(cmbFY, getFullYear(_currPresets.fy), True, True, -1)
                Else
                    cmbFY.SelectedIndex = 0
                End If
            Else
                SelectItemByString(cmbFY, _currFY, True, True, -1)
            End If


            txtWarrantFrom.Text = _currPresets.WarrantFrom
            txtWarrantTo.Text = _currPresets.WarrantTo

            If isZeroDate(_currPresets.DateFrom) Then
                qdtStartDate.ClearDate()
            Else
                qdtStartDate.Value = _currPresets.DateFrom
            End If
            If isZeroDate(_currPresets.DateTo) Then
                qdtEndDate.ClearDate()
            Else
                qdtEndDate.Value = _currPresets.DateTo
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ucPAYWarrantSearch_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Stretches the results panel to the bottom of the control, leaving an 11-pixel margin.
        Me.pnlSearchResults.Height = Me.Height - Me.pnlSearchResults.Top - 11
    End Sub

#End Region

#Region "Employee Search"

    ''' <summary>
    ''' Holds the last employee search results, and EmpSearchEmployeeSelected replaces them with the
    ''' single chosen employee.
    ''' </summary>
    Private _Employees() As Employee.EMP_DATA
    Private _IsSearching As Boolean

    ''' <summary>
    ''' Searches the employees of the selected district and year for the given value, but only when
    ''' the district item's object is numeric and non-zero and the year text is numeric. Results are
    ''' sorted by name. With ShowSearchForm and more than one match, the search form opens with the
    ''' same spec and reports the pick through EmpSearchEmployeeSelected, which is attached only
    ''' while the dialog is open.
    ''' </summary>
    Private Sub InvokeEmployeeSearch(ByVal searchValue As String, ByVal search_category As Employee.EMP_SEARCH_CATEGORY, Optional ByVal ShowSearchForm As Boolean = False)

        Dim p As New Employee.EMPLOYEE_SEARCH_SPEC()
        Dim lstItem As TELTANORListItem
        lstItem = TryCast(cmbDistrict.SelectedItem, TELTANORListItem)
        If lstItem IsNot Nothing AndAlso lstItem.ListItemTag IsNot Nothing Then
            Dim s As String = lstItem.ListItemObject.ToString

            If IsNumeric(s) AndAlso CInt(s) <> 0 AndAlso IsNumeric(cmbFY.Text) Then
                With p
                    .District = s
                    ' The two-digit year comes from characters three and four of the year text,
                    ' which are the last two digits of a four-digit year.
                    .FiscalYear = Mid(cmbFY.Text, 3, 2)
                    .SearchCategory = search_category
                    .SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
                    .SearchType = Employee.EMP_SEARCH_TYPE.Simple
                    .TermFlag = Employee.EMP_TERM_FLAG.Both
                    .Value = searchValue
                End With
                ' _IsSearching is True only while the server call is running.
                _IsSearching = True
                _Employees = Employee.Search(_HRSocketProxy, p)
                If _Employees IsNot Nothing Then
                    Array.Sort(_Employees, New Employee.EmployeeSorterByName)
                End If
                _IsSearching = False
                If ShowSearchForm AndAlso _Employees IsNot Nothing Then
                    If _Employees.Length > 1 Then
                        EmpSearchForm.tsmName.PerformClick()
                        EmpSearchForm.txtName.Text = searchValue
                        EmpSearchForm.InvokeSearch(Me, p)
                        AddHandler EmpSearchForm.EmployeeSelected, AddressOf Me.EmpSearchEmployeeSelected
                        EmpSearchForm.ShowDialog()
                        RemoveHandler EmpSearchForm.EmployeeSelected, AddressOf Me.EmpSearchEmployeeSelected
                    Else
                        System.Windows.Forms.Application.DoEvents()
                        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received records. Preparing to display..", 86, True, False, 0)
                        Dim emp As Employee.EMP_DATA = _Employees(0)
                    End If
                End If
                ' Closes the progress window, and any error while closing it is ignored.
                Try
                    TELTANORGlobal.CloseProgress()
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns "" for Nothing or for strings shorter than nine characters. Otherwise it keeps only
    ''' the digit characters and formats them according to _SSNFormat: fully hidden, masked to the
    ''' last four digits, or plain. For example, "123 45 6789" becomes "***-**-6789" or
    ''' "123-45-6789". The masked and plain forms need exactly nine digits and otherwise return "".
    ''' </summary>
    Private Function FormattedSSN(ByVal ssn As String) As String
        FormattedSSN = ""
        If ssn Is Nothing Then Exit Function
        If ssn.Length < 9 Then Exit Function

        Dim temp As New System.Text.StringBuilder(9)
        Dim i As Integer

        For i = 1 To ssn.Length
            If IsNumeric(Mid(ssn, i, 1)) Then
                temp.Append(Mid(ssn, i, 1))
            End If
        Next

        Select Case _SSNFormat

            Case "***-**-****"
                'HIDDEN SSN
                Return "***-**-****"

            Case "***-**-####"
                'MASKED SSN
                If temp.Length <> 9 Then
                    Exit Function
                Else
                    Return "***-**-" & temp.ToString(5, 4)
                End If

            Case Else
                If temp.Length <> 9 Then
                    Exit Function
                End If
                Return temp.ToString(0, 3) & "-" & temp.ToString(3, 2) & "-" & temp.ToString(5, 4)

        End Select
    End Function

    ''' <summary>
    ''' Stores the chosen employee and sets both the textbox and _ssn to its SSN.
    ''' ValidateSearchParms then sees the two as equal and keeps the value without normalizing it
    ''' again.
    ''' </summary>
    Private Sub EmpSearchEmployeeSelected(ByVal SelectedEmployee As Employee.EMP_DATA)
        ReDim _Employees(0)
        _Employees(0) = SelectedEmployee
        txtEmployeeID.Text = SelectedEmployee.SSN
        _ssn = SelectedEmployee.SSN
    End Sub

    Private Sub btnEmpSearch_Click(sender As Object, e As EventArgs) Handles btnEmpSearch.Click
        Try
            ' Removing the handler before adding it keeps a single subscription, so one selection
            ' is not delivered twice. The handler is detached again after the dialog closes, and
            ' any error is ignored.
            RemoveHandler EmpSearchForm.EmployeeSelected, AddressOf Me.EmpSearchEmployeeSelected
            AddHandler EmpSearchForm.EmployeeSelected, AddressOf Me.EmpSearchEmployeeSelected
            EmpSearchForm.CurrDistrict = Me.cmbDistrict.Text
            EmpSearchForm.ActiveOnly = False
            EmpSearchForm.ShowDialog()
            RemoveHandler EmpSearchForm.EmployeeSelected, AddressOf Me.EmpSearchEmployeeSelected
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
