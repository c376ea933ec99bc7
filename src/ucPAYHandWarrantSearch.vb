' Searches PAY-type HAND warrants and lists them in a grid, where each row's Tag holds the full
' warrant record. PerformSearch checks the entries through ValidateSearchParms, saves them into
' the presets that Load restores, builds fixed-width search parameters and passes the result of
' GetWarrants to DisplayWarrants. Opening, copying and deleting a warrant all start from a grid
' row's Tag, and the frmWARPYH dialog does the display and editing. A shared status-code table,
' filled once by the shared constructor, feeds the status combo and GetStatusDescFromCode.
Imports System.ComponentModel
Imports System.Text
Imports GLDSYS = TELTANORSystem.Databases.GLDSYS
Imports TELTANORSystem.Databases
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI.Controls.SharedClasses
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Public Class ucPAYHandWarrantSearch

    ''Fields
    Private Shared _statusDictionary As New Dictionary(Of String, String)
    ''' <summary>
    ''' District and year start as the logon values when the control is created. The combo
    ''' SelectedIndexChanged handler keeps them in step with the combos afterwards.
    ''' </summary>
    Private _currDist As String = TELTANORClass.UserDiNo
    Private _currFY As String = TELTANORClass.UserYear
    ''' <summary>
    ''' Mask pattern read only by FormattedSSN. An empty or unmatched value selects that method's
    ''' full, unmasked format.
    ''' </summary>
    Private _SSNFormat As String
    ''' <summary>
    ''' True only while PerformSearch runs with custom parameters. It tells DisplayWarrants to keep
    ''' the existing rows and add after them, and PerformSearch resets it when it finishes.
    ''' </summary>
    Private _AppendToGrid As Boolean
    ''' <summary>
    ''' The reference is read-only but its members are not. PerformSearch writes the last valid
    ''' search entries into it, and Load reads them back into the controls.
    ''' </summary>
    Private ReadOnly _currPresets As WarrantPresets.WARPYHPresets = WarrantPresets.DefaultWarrantPresets.WARPYH
    Private _currWarrant As WarrantManager.WarrantRecord
    ''' <summary>
    ''' Holds the 9-character employee ID accepted by the last validation, or nine spaces when there
    ''' is none. ValidateSearchParms compares the textbox with it to skip reprocessing an unchanged
    ''' entry.
    ''' </summary>
    Private _ssn As String = ""         '' the SSN of the employee
    Private _KeepMsg As Boolean
    ''' <summary>
    ''' Result of the last employee search, or the single employee picked in the employee search
    ''' form.
    ''' </summary>
    Private _Employees As Employee.EMP_DATA()
    Private _IsSearching As Boolean

    Friend ReadOnly Property CurrPresets As WarrantPresets.WARPYHPresets
        Get
            Return _currPresets
        End Get
    End Property

    ''Constructor
    Shared Sub New()
        ' Runs once, before the first instance is created or any shared member is used, so
        ' StatusDictionary is never empty when combos are populated.
        InitStatusDictionary()
    End Sub

    Public Sub New()
        InitializeComponent()

        ' Docking fills the parent. The Resize handler then sizes the results panel from the new
        ' height.
        Dock = DockStyle.Fill
        ' Loads all combos and clears the dates and grid here in the constructor. Load then
        ' applies the saved presets to these already-filled lists.
        PerformStartupChores()
    End Sub

    ''Methods
    Private Shared Sub InitStatusDictionary()
        ' Insertion order sets the combo order in PopulateStatusCodes. "A" (All) is added first,
        ' and the code selects index 0 as the default.
        With StatusDictionary
            .Add("A", "All")
            .Add("O", "Outstanding")
            .Add("C", "Cancelled")
            .Add("S", "Stopped")
            .Add("V", "Voided")
            .Add("X", "Outlawed")
            .Add("R", "Redeemed")
            .Add("D", "Deleted")
        End With
    End Sub

    Private Sub ucPAYHandWarrantSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The preset district is used only when the user can change the combo. Otherwise the
            ' control shows its own current district, which starts as the logon district.
            If cmbDistrict.Enabled AndAlso cmbDistrict.Editable Then
                SelectItemByString(cmbDistrict, _currPresets.di, True, True, -1)
            Else
                SelectItemByString(cmbDistrict, _currDist, True, True, -1)
            End If
            If cmbFY.Enabled AndAlso cmbFY.Editable Then
                ' A blank, non-numeric or zero preset year falls back to the logon year.
                ' getFullYear turns the stored year into the four-digit form used as combo items.
                If IsNumeric(_currPresets.fy) AndAlso CInt(_currPresets.fy) <> 0 Then
                    SelectItemByString(cmbFY, getFullYear(_currPresets.fy), True, True, -1)
                Else
                    SelectItemByString(cmbFY, getFullYear(TELTANORClass.UserYear), True, True, -1)
                End If
            Else
                SelectItemByString(cmbFY, getFullYear(TELTANORClass.UserYear), True, True, -1)
            End If
            txtWarrantFrom.Text = _currPresets.WarrantFrom
            txtWarrantTo.Text = _currPresets.WarrantTo
            ' A zero date in the presets means no date was entered, so the picker is cleared
            ' instead of set to that value.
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
            ' The preset status is the single letter saved by PerformSearch, matched against the
            ' combo items.
            SelectItemByString(cmbStatus, _currPresets.status, True, True, -1)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ucPAYHandWarrantSearch_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Keeps the results panel's bottom edge 11 pixels above the control's bottom whenever the
        ' control is resized.
        pnlSearchResults.Height = Height - pnlSearchResults.Top - 11

    End Sub

    Public Shared Property StatusDictionary As Dictionary(Of String, String)
        Get
            Return _statusDictionary
        End Get
        Private Set(value As Dictionary(Of String, String))
            _statusDictionary = value
        End Set
    End Property

    Public Property CurrDist As String
        Get
            Return _currDist
        End Get
        Set(value As String)
            _currDist = value
            Try
                ' Choosing district "00" also switches the status filter to "V".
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

    Public Property CurrWarrant As WarrantManager.WarrantRecord
        Get
            Return _currWarrant
        End Get
        Set(value As WarrantManager.WarrantRecord)
            _currWarrant = value
        End Set
    End Property

    Private Sub ShowSelectedWarrant(Optional addmode As Boolean = False)
        Try
            ' The grid row's Tag is the WarrantRecord stored by DisplayWarrants. A failed cast or
            ' a missing current row leaves silently, without a message.
            If grdSearchResults.CurrentRow Is Nothing Then Exit Sub
            CurrWarrant = DirectCast(grdSearchResults.Rows(grdSearchResults.GetCurrentRow).Tag, WarrantManager.WarrantRecord)
        Catch ex As Exception
            Exit Sub
        End Try
        ' Rows whose Tag was cleared by UpdateDeletedWarrantInGrid land here, so a deleted warrant
        ' cannot be reopened.
        If CurrWarrant Is Nothing Then
            _mainForm.DisplayStatus("No warrant has been selected")
            Exit Sub
        End If

        ' The dialog is prepared with the warrant's own district and year, not the search combos.
        If Not frmWARPYH.Initialize(Nothing, CurrWarrant.Value.DiNo, CurrWarrant.Value.YrNo, CurrWarrant) Then Exit Sub
        ' AddFrom passes addmode, so the selected record is shown in IS_NEW mode and its data
        ' seeds a new warrant. Otherwise it is shown for display.
        If addmode Then
            frmWARPYH.DisplayData(CurrWarrant, DATA_FORM_MODE.IS_NEW)
        Else
            frmWARPYH.DisplayData(CurrWarrant, DATA_FORM_MODE.IS_DISPLAY)
        End If
        Try
            frmWARPYH.ShowDialog()
        Catch ex As InvalidOperationException
        Catch ex As Exception
        End Try

    End Sub


    Private Function ValidateSearchParms() As Boolean
        DisplayStatusInMainForm("Validating entries ...")
        ' Normalises the three numeric textboxes first, through the same handler their Validating
        ' events use. The Cancel flag it may set is not read here, so a 7- or 8-digit employee ID
        ' is later blanked by the SSN step below.
        FormatNumericFields()
        DisplayStatusInMainForm("Validating entries ...")
        If Trim(CurrDist) <> "" AndAlso CurrDist <> "00" AndAlso Trim(CurrFY) <> "" Then

        End If
        ''warrant no is required if a single district/fy is selected, or assigned to all
        If Trim(CurrDist) = "" OrElse Not IsNumeric(cmbFY.Text) Then
            If Not IsNumeric(txtWarrantFrom.Text) Then
                DisplayStatusInMainForm("A search in all districts or all years must be limited by warrant number (individual or range)")
                Return False
            End If
        End If

        ' For one concrete district and year, the district record must exist. The district is
        ' zero-padded to 3 characters, so "7" is looked up as "007".
        If Trim(CurrDist) <> "" AndAlso CurrDist <> "00" AndAlso Trim(CurrFY) <> "" _
            AndAlso GetGLDSYSDistrictObject(GetFixedLengthString(CurrDist, 3, "0"c, False), getFullYear(CurrFY)) Is Nothing Then
            DisplayStatusInMainForm("The selected Dist/FY information is not available")
            Return False
        End If

        ' A "to" number without a "from" number is rejected. A "from" number alone is allowed,
        ' because PerformSearch then copies it into WarrantTo to search one warrant.
        If Not IsNumeric(txtWarrantFrom.Text) Then
            If IsNumeric(txtWarrantTo.Text) Then
                DisplayStatusInMainForm("Please enter the 'Warrant from' value")
                txtWarrantTo.Focus()
                Return False
            End If
        Else
            'validate warrant to only if both warrant amounts are numeric
            If IsNumeric(txtWarrantTo.Text) AndAlso CInt(Trim(txtWarrantTo.Text)) < CInt(Trim(txtWarrantFrom.Text)) Then
                DisplayStatusInMainForm("'Warrant from' value should be less/equal to 'Warrant to'")
                txtWarrantTo.Focus()
                Return False
            End If
        End If

        'validate end date only if it is not zero-date
        If Not isZeroDate(qdtEndDate.DateOnScreen) Then
            If qdtEndDate.DateOnScreen < qdtStartDate.DateOnScreen Then
                DisplayStatusInMainForm("'Date from' value should be less/equal to 'Date to'")
                qdtStartDate.Focus()
                Return False
            End If
        End If


        'validate SSN if any
        If Not IsNumeric(txtEmployeeID.Text) Then
            txtEmployeeID.Text = ""
            _ssn = Space(9)
        ElseIf txtEmployeeID.Text <> _ssn Then
            ' Short IDs are zero-padded to 6 and then space-padded to 9. For example, "1234"
            ' becomes "001234" followed by three spaces, and TrimEnd below puts "001234" back in
            ' the textbox. Nine digits are kept as entered, and any other length becomes nine
            ' spaces.
            If txtEmployeeID.Text.Length() <= 6 Then
                _ssn = GetFixedLengthString(GetFixedLengthString(Trim(txtEmployeeID.Text), 6, "0"c, False), 9, " "c, True)
            ElseIf txtEmployeeID.Text.Length() = 9 Then
                _ssn = txtEmployeeID.Text
            Else
                _ssn = Space(9)
            End If

        End If
        txtEmployeeID.Text = _ssn.TrimEnd
        ' A numeric ID means an employee search, which is only allowed within one real district,
        ' not blank or "00".
        If IsNumeric(_ssn) Then
            'a fipsno is entered: a single district must be selected
            If Trim(CurrDist) = "" OrElse CurrDist = "00" Then
                DisplayStatusInMainForm("To search by Employee ID or SSN, a District must be selected")
                cmbDistrict.Focus()
                Return False
            End If
        End If

        Return True
    End Function

    Private Sub DisplayStatusInMainForm(msg As String)
        _mainForm.DisplayStatus(msg)
        ' DoEvents lets the main form repaint the status text before the long-running search or
        ' validation continues.
        Application.DoEvents()
    End Sub

    Private Sub FormatNumericFields()
        HandleNumericFieldsValidating(txtWarrantFrom, New CancelEventArgs)
        HandleNumericFieldsValidating(txtWarrantTo, New CancelEventArgs)
        HandleNumericFieldsValidating(txtEmployeeID, New CancelEventArgs)
    End Sub

    Private Sub PerformStartupChores()

        ' Order matters: the combos must be filled before Load selects presets in them, and the
        ' grid must be cleared before the Amount column header is aligned.
        btnEmpSearch.Image = TELTANORGlobal.GetTELTANORIcon("icoQSSPERPAYQUERY24").ToBitmap

        'load districts
        LoadDistrictDropdown(cmbDistrict, False, True, "  ")

        'load FY
        PopulateFiscalYears()

        'load status codes
        PopulateStatusCodes()

        'clear dates
        ResetDates()

        'make the grid layout ready
        ClearResultsGrid()
        EnableDisableDistFYChange()
        'set the alignment of the column header to the same as that of the values in column for Amount
        grdSearchResults.Columns("colAmount").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    Private Sub EnableDisableDistFYChange()
    End Sub

    Private Sub ResetDates()
        With qdtStartDate
            .Style = TELTANORDatePickerStyle.BoxMode
            .ClearDate()
        End With
        With qdtEndDate
            .Style = TELTANORDatePickerStyle.BoxMode
            .ClearDate()
        End With
    End Sub

    Private Sub PopulateDistricts()
        ' Builds the district combo from the GLDSYS district dictionary, limited to districts the
        ' user may see. It places "00" first, which is why DistrictCount starts at 1 as the next
        ' item's index.
        Dim strDistrictName As String = Nothing
        Dim sbMsgToUser As New StringBuilder
        Dim selectedDistIndex As Integer = -1
        Dim DistrictCount As Integer = 1

        With cmbDistrict
            .Items.Clear()
            .AddItem("00", "00")

            For Each item In _GLDSYSDistrictDictionary
                If IsDistrictAllowed(item.Value.DistNo) Then
                    strDistrictName = item.Value.Value.No
                    ' Each district number is added once, even if the dictionary holds it under
                    ' several keys.
                    If Not .Items.Contains(strDistrictName) Then
                        .AddItem(strDistrictName, strDistrictName)
                        ' The logon district is matched numerically, so "7" and "007" count as the
                        ' same district.
                        If CInt(strDistrictName) = CInt(TELTANORClass.UserDiNo) Then
                            selectedDistIndex = DistrictCount
                        End If
                        DistrictCount += 1
                    End If
                End If
            Next

            'Make sure the districts are available
            If .Items.Count = 0 Then
                With sbMsgToUser
                    .AppendLine("Your system is not configured correctly to perform this operation.")
                    .AppendLine()
                    .AppendLine("Specific cause: District info couldn't be retrieved")
                End With
                ' End stops the whole application after the message, not just this control.
                MsgBox(sbMsgToUser.ToString, MsgBoxStyle.Critical, "Warrants")
                End
            End If

            If selectedDistIndex < 0 Then
                With sbMsgToUser
                    .AppendLine("Your system is not configured correctly to perform this operation.")
                    .AppendLine()
                    .AppendLine("Specific cause: Logon district not found in district records.")
                End With
                MsgBox(sbMsgToUser.ToString, MsgBoxStyle.Critical, "Warrants")
                End
            Else
                'pick default district
                Try
                    .SelectedIndex = selectedDistIndex
                Catch ex As Exception
                End Try
            End If
        End With

    End Sub

    Private Sub PopulateFiscalYears()
        Dim years = USERSEC_CHGFY.GetValidYears()
        ' Index 0 is the blank entry that stands for all years. The default stays there when the
        ' logon year is not among the valid years.
        Dim selectedindex As Integer = 0

        With cmbFY
            .Items.Clear()
            .AddItem("", "")
            Dim i As Integer = 1
            For Each year As String In years
                .AddItem(year, year)
                ' i follows the combo index, which starts at 1 because of the blank entry added
                ' first.
                If year = USERSEC_CHGFY.LogonYear.ToString() Then selectedindex = i
                i += 1
            Next
            .SelectedIndex = selectedindex
            ' The year can be changed only when the user may change fiscal years and this screen
            ' is not restricted to the logon year.
            .Enabled = USERSEC_CHGFY.AllowChange AndAlso Not USERSEC_WARPYH.RestrictToLogonYear_ImmediateMode
        End With


    End Sub

    Private Sub PopulateStatusCodes()
        With cmbStatus
            For Each keyval In StatusDictionary
                ' Items show as "O - Outstanding" with the letter as tag. PerformSearch relies on
                ' this by saving the first character of the text as the preset status.
                Dim txt As String = keyval.Key & " - " & keyval.Value
                .AddItem(txt, keyval.Key)
            Next
            .SelectedIndex = 0
        End With
    End Sub

    Public Function GetWarrNo(irow As Integer) As String
        ' Returns "" for any index outside the grid's rows. DeleteSelectedWarrant treats that as
        ' "not a warrant".
        If (irow < 0) Or (irow > grdSearchResults.Rows.Count - 1) Then
            Return ""
        Else
            Return Format(grdSearchResults.Rows.Item(irow).Cells("colWarrantNumber").Value, "")
        End If

    End Function

    ''' <summary>
    ''' Linear scan that returns the first row whose warrant-number cell text equals WarrNo exactly,
    ''' or -1. Rows with the same number in other districts or years are not told apart.
    ''' </summary>
    Public Function GetWarrRow(WarrNo As String) As Integer
        With grdSearchResults
            For i = 0 To grdSearchResults.Rows.Count - 1
                If Format(.Rows.Item(i).Cells("colWarrantNumber").Value, "") = WarrNo Then
                    Return i
                End If
            Next
        End With
        Return -1
    End Function

    Public Shared Function GetStatusDescFromCode(code As String) As String
        ' Blank or whitespace codes give Nothing. Other codes are looked up untrimmed, and an
        ' unknown code also gives Nothing.
        If String.IsNullOrEmpty(Trim(code)) Then Return Nothing
        Dim desc As String = Nothing
        If StatusDictionary.ContainsKey(code) Then desc = StatusDictionary(code)
        Return desc
    End Function

    Friend Function ResultsCount() As Integer
        Return grdSearchResults.Rows.Count
    End Function

    Friend Sub AddNew()
        ' A new warrant defaults to the logon district and year. The district combo's value is
        ' used instead only when the user may change districts and a numeric district is selected.
        Dim diNo = TELTANORClass.UserDiNo
        Dim fy = getFullYear(TELTANORClass.UserYear)
        If USERSEC_WARPAY.CanChangeDistrict AndAlso IsNumeric(CurrDist) Then
            diNo = CurrDist
        End If
        If frmWARPYH.Initialize(Nothing, diNo, fy, Nothing) Then
            frmWARPYH.DisplayData()
            Try
                frmWARPYH.ShowDialog()
                frmWARPYH.Dispose()
            Catch ex As InvalidOperationException
                ' After an InvalidOperationException from ShowDialog, the reference is dropped and
                ' the dialog is initialised and shown once more with the same district and year.
                frmWARPYH = Nothing
                If frmWARPYH.Initialize(Nothing, diNo, fy, Nothing) Then
                    frmWARPYH.DisplayData()
                    frmWARPYH.ShowDialog()
                    frmWARPYH.Dispose()
                Else
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub
    Friend Sub AddFrom()
        ShowSelectedWarrant(True)
    End Sub

    Friend Sub PerformSearch(Optional CustomWSP As WarrantManager.HANDWarrantSearchParms = Nothing)
        ' Passing Nothing clears the status line before a new search.
        DisplayStatusInMainForm(Nothing)
        Dim Parms As WarrantManager.HANDWarrantSearchParms
        Dim peyp As WarrantManager.WarrantRecords = Nothing 'peyp = PEY and paypay pseudo types
        ' Without custom parameters, this is a user search: the entries must pass validation and
        ' are saved as presets. With custom parameters, the results are added to the existing grid
        ' instead.
        If CustomWSP Is Nothing Then
            If Not ValidateSearchParms() Then Exit Sub
            CurrPresets.di = cmbDistrict.Text
            CurrPresets.fy = Format(GetSelectedListItemTag(cmbFY), "")
            CurrPresets.WarrantFrom = txtWarrantFrom.Text
            CurrPresets.WarrantTo = txtWarrantTo.Text
            CurrPresets.DateFrom = qdtStartDate.DateOnScreen
            CurrPresets.DateTo = qdtEndDate.DateOnScreen
            ' The first character of the status text is its code letter, because of the "X -
            ' Description" format built in PerformStartupChores.
            CurrPresets.status = cmbStatus.Text.Substring(0, 1)
            'create an object out of the search parms

            Parms = New WarrantManager.HANDWarrantSearchParms
            With Parms
                .WarrantType = "PAY"
                ' Fields are fixed width. A numeric district is zero-padded to 3 characters ("7"
                ' becomes "007"), and a blank district becomes three spaces, which means all
                ' districts.
                .Dist = GetSelectedListItemTagString(cmbDistrict)
                If IsNumeric(.Dist) Then
                    .Dist = GetFixedLengthString(.Dist, 3, "0"c, False)
                Else
                    .Dist = Space(3)
                End If
                .FY = CStr(GetSelectedListItemTag(cmbFY))
                ' A non-numeric year, such as the blank "all years" entry, becomes four spaces.
                If Not IsNumeric(.FY) Then
                    .FY = Space(4)
                End If
                .WarrantFrom = txtWarrantFrom.Text
                ' The starting warrant number is zero-padded to 8 characters ("1234" becomes
                ' "00001234"), or eight spaces when absent.
                If Not IsNumeric(.WarrantFrom) Then
                    .WarrantFrom = Space(8)
                Else
                    .WarrantFrom = GetFixedLengthString(.WarrantFrom, 8, "0"c, False)
                End If
                .WarrantTo = txtWarrantTo.Text
                ' A missing end number copies the already padded start, so "from" alone searches
                ' one warrant. The end number is not padded when entered.
                If Not IsNumeric(.WarrantTo) Then .WarrantTo = .WarrantFrom
                .DateFrom = qdtStartDate.DateOnScreen
                .DateTo = qdtEndDate.DateOnScreen
                ' A cleared end date takes the start date, which limits the search to that day.
                If isZeroDate(.DateTo) Then .DateTo = .DateFrom
                .Status = CStr(GetSelectedListItemTag(cmbStatus))
            End With
        Else
            DisplayStatusInMainForm("Updating search results ...")
            Parms = CustomWSP
            ' Append mode is read by DisplayWarrants and switched off again at the end of this
            ' method.
            _AppendToGrid = True
        End If
        peyp = GetWarrants(Parms)
        If peyp IsNot Nothing AndAlso peyp.Warrants IsNot Nothing Then
            'successful search: put records in grid
            If _AppendToGrid Then
                'add only new records ot grid; all existing ones would have been displayed already
                Dim rowindex As Integer = GetWarrRow(CustomWSP.WarrantFrom)
                If rowindex >= 0 Then
                    Try
                        grdSearchResults.RemoveRow(rowindex)
                    Catch ex As Exception
                    End Try
                End If
                DisplayStatusInMainForm(peyp.Warrants.Length.ToString & " new warrant record found")
            Else
                Dim plural As String = ""
                If peyp.Warrants.Length <> 1 Then plural = "s"
                DisplayStatusInMainForm(peyp.Warrants.Length.ToString & " warrant record" & plural & " found")
            End If
        Else
            DisplayStatusInMainForm("No warrant records found")
        End If
        ' Called even when nothing was found. In normal mode this still clears the grid.
        DisplayWarrants(peyp)
        _AppendToGrid = False
    End Sub

    Friend Sub DisplayWarrants(warrants As WarrantManager.WarrantRecords)
        Dim grid = grdSearchResults
        ' A normal search replaces the grid contents. Append mode keeps the existing rows.
        If Not _AppendToGrid Then grid.ClearGrid()

        If warrants Is Nothing OrElse warrants.Warrants Is Nothing OrElse warrants.Warrants.Length < 1 Then Exit Sub

        Dim rowidx As Integer
        ' New rows are added after the existing ones, so rowidx0 starts at the current row count
        ' and moves up by one for each added warrant.
        Dim rowidx0 As Integer = grid.Rows.Count
        For Each warrant In warrants.Warrants
            'check number precision
            If Not IsNumeric(warrant.Value.No) Then Continue For

            Dim desc As String
            Dim flag As String

            grid.AddRow()
            rowidx = rowidx0

            grid.SetCellValue(grid.Columns("colWarrantNumber").Index, rowidx, warrant.Value.No)
            grid.SetCellValue(grid.Columns("colDistrict").Index, rowidx, warrant.Value.DiNo)
            grid.SetCellValue(grid.Columns("colYear").Index, rowidx, warrant.Value.YrNo)
            grid.SetCellValue(grid.Columns("colDatePaid").Index, rowidx, GetDateInStandardTELTANORFomat(warrant.Value.DatePaid))
            grid.SetCellValue(grid.Columns("colStatus").Index, rowidx, warrant.Value.Status)
            flag = warrant.Value.Flag
            ' The grid shows "Y" only for flag "X", and "N" for every other value, including
            ' blank.
            flag = CStr(IIf(flag = "X", "Y", "N"))
            grid.SetCellValue(grid.Columns("colFlag").Index, rowidx, flag)
            grid.SetCellValue(grid.Columns("colCancelDate").Index, rowidx, GetDateInStandardTELTANORFomat(warrant.Value.DateStamp))


            grid.SetCellValue(grid.Columns("colDescription").Index, rowidx, warrant.Value.Desc)
            grid.SetCellValue(grid.Columns("colVendor").Index, rowidx, warrant.Value.VeNo)
            'display and save ssn masked based on user settings
            desc = warrant.Value.Ssn
            ' No SSN is shown when every character after the first is "0". Otherwise the cell gets
            ' the masked form from GetMaskedSSN_GETEMX.
            If desc.Substring(1) <> "000000000" Then

                grid.SetCellValue(grid.Columns("colSSN").Index, rowidx, GetMaskedSSN_GETEMX(warrant))
            End If
            grid.SetCellValue(grid.Columns("colName").Index, rowidx, warrant.Value.Name)

            grid.SetCellValue(grid.Columns("colAmount").Index, rowidx, "$" & FormatNumericString(warrant.Value.Amount, "#,##0.00"))

            ' A non-numeric reissue number is shown as an empty cell.
            If Not IsNumeric(warrant.Value.ReissueNo) Then
                grid.SetCellValue(grid.Columns("colReissueNo").Index, rowidx, "")
            Else
                grid.SetCellValue(grid.Columns("colReissueNo").Index, rowidx, Trim(warrant.Value.ReissueNo))
            End If
            grid.SetCellValue(grid.Columns("colProcessDate").Index, rowidx, GetDateInStandardTELTANORFomat(warrant.Value.ProcessDate))
            grid.SetCellValue(grid.Columns("colProcessID").Index, rowidx, warrant.Value.ProcessId)
            grid.SetCellValue(grid.Columns("colProcessTime").Index, rowidx, HPTimetoStrMulti(warrant.Value.ProcessTime, "HH:mm:ss"))
            flag = warrant.Value.RefType
            grid.SetCellValue(grid.Columns("colRefType").Index, rowidx, flag)
            ' The reference number is shown only when a reference type is present.
            If Not String.IsNullOrEmpty(Trim(flag)) Then
                grid.SetCellValue(grid.Columns("colRefNo").Index, rowidx, warrant.Value.RefNo)
            End If

            ' The Tag keeps the whole record. ShowSelectedWarrant, DeleteSelectedWarrant and
            ' UpdateDeletedWarrantInGrid read or replace it.
            grid.Rows(rowidx).Tag = warrant
            rowidx0 += 1
        Next

        'sort by warrant
        If _AppendToGrid Then
            ' After an append, every row except the last is deselected and the last row, the
            ' newest, becomes current.
            If grid.Rows.Count > 0 And rowidx0 > 0 Then
                For i = 0 To grid.Rows.Count - 2
                    grid.Rows(i).Selected = False
                Next
                grid.GoToRow(grid.Rows.Count - 1)
            End If
        Else
            ' A fresh search is sorted by warrant number and starts on the first row. A single hit
            ' opens straight in the warrant dialog.
            grid.SortByColumn(grid.Columns("colWarrantNumber").Index, SortOrder.None)
            If grid.Rows.Count >= 1 Then
                grid.GoToRow(0)
                If grid.Rows.Count = 1 Then
                    ShowSelectedWarrant(False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Splits the text into characters 1–3, 4–5 and 6–9, joined by dashes. Shorter input gives
    ''' shorter or empty parts, and Nothing gives Nothing.
    ''' </summary>
    Friend Function FormatSSN(ssn As String) As String
        If ssn Is Nothing Then Return Nothing
        Dim sb As New StringBuilder
        sb.Append(Mid(ssn, 1, 3))
        sb.Append("-")
        sb.Append(Mid(ssn, 4, 2))
        sb.Append("-")
        sb.Append(Mid(ssn, 6, 4))
        Return sb.ToString
    End Function

    Friend Function GetWarrants(parms As WarrantManager.HANDWarrantSearchParms) As WarrantManager.WarrantRecords
        Return WarrantManager.SearchHANDWarrants(_MySocketProxy, parms)
    End Function

    Friend Sub ClearSearchPanel()
        ' Resets the filters to the logon district and year, no dates, no warrant range and the
        ' first status (All). The employee ID box is left as it is.
        SelectItemByTag(cmbDistrict, TELTANORClass.UserDiNo)
        SelectItemByTag(cmbFY, getFullYear(TELTANORClass.UserYear))
        qdtStartDate.ClearDate()
        qdtEndDate.ClearDate()
        txtWarrantFrom.Clear()
        txtWarrantTo.Clear()
        cmbStatus.SelectedIndex = 0
    End Sub
    Friend Sub ClearResultsGrid()
        grdSearchResults.ClearGrid()
    End Sub
    Friend Sub ClearAll()
        ClearSearchPanel()
        ClearResultsGrid()
    End Sub

    Public Sub DeleteSelectedWarrant()

        Dim SelectedWarrantObjects() As WarrantManager.WarrantRecord = Nothing
        Dim WarrNoStrings() As String = Nothing
        Dim WarrNoStr As String = ""
        Dim idxStore As Integer

        Try
            Dim idxRow As Integer
            With grdSearchResults
                ' Only selected rows with a non-empty warrant number are collected. The arrays are
                ' sized to the selection, and idxStore counts how many entries are filled.
                Dim cntSel As Integer = .SelectedRows.Count
                If cntSel = 0 Then
                    _mainForm.DisplayStatus("No warrant has been selected")
                    Exit Sub
                End If
                ReDim WarrNoStrings(cntSel - 1)
                ReDim SelectedWarrantObjects(cntSel - 1)
                For i = 0 To .SelectedRows.Count - 1
                    idxRow = .SelectedRows(i).Index
                    WarrNoStr = GetWarrNo(idxRow)
                    If WarrNoStr <> "" Then
                        SelectedWarrantObjects(idxStore) = DirectCast(grdSearchResults.Rows(idxRow).Tag, WarrantManager.WarrantRecord)
                        WarrNoStrings(idxStore) = WarrNoStr
                        idxStore = idxStore + 1
                    End If
                Next
            End With
        Catch ex As Exception
            Exit Sub
        End Try
        ' A selection holding only rows without warrant numbers ends here with the same message as
        ' no selection at all.
        If idxStore = 0 Then
            _mainForm.DisplayStatus("No warrant has been selected")
            Exit Sub
        End If

        ' Each warrant is deleted with its own request, using its four-digit year, district and
        ' number. The response text is shown for each one, so only the last remains visible.
        For i% = 0 To idxStore - 1
            CurrWarrant = SelectedWarrantObjects(i)
            Dim dpparams As New WarrantManager.DeleteHandWarrantParms
            dpparams.Year4 = getFullYear(CurrWarrant.Value.YrNo)
            dpparams.DiNo = CurrWarrant.Value.DiNo
            dpparams.WarrantNo = CurrWarrant.Value.No
            Dim response As WarrantManager.DeleteWarrantResponse = WarrantManager.DeleteWarrant(_MySocketProxy, dpparams)
            _mainForm.DisplayStatus(response.ToString)
            If response.IsOK Then
                ' After a confirmed delete, the record copy is marked "D"/"DELETED" with today's
                ' date and stored back into CurrWarrant and the row's Tag. The row is shown in
                ' red.
                Dim gldsyswarrant = CurrWarrant.Value
                gldsyswarrant.DateStamp = Today.Date
                gldsyswarrant.Desc = "DELETED"
                gldsyswarrant.Status = "D"
                CurrWarrant.Value = gldsyswarrant
                ' The row is found again by warrant number through GetWarrRow, which takes the
                ' first matching row.
                Dim idx As Integer = GetWarrRow(dpparams.WarrantNo)
                If idx >= 0 Then
                    With grdSearchResults
                        .Rows.Item(idx).Tag = CurrWarrant
                        .SetCellValue(.Columns.Item("colStatus").Index, idx, gldsyswarrant.Status)
                        .SetCellValue(.Columns.Item("colDescription").Index, idx, gldsyswarrant.Desc)
                        .SetCellValue(.Columns.Item("colCancelDate").Index, idx, gldsyswarrant.DateStamp.ToShortDateString)
                        .ChangeARowsBackColor(idx, Color.Red)
                    End With
                End If
            End If
        Next i
    End Sub

    Public Sub UpdateDeletedWarrantInGrid(wrno As String)
        Dim rowindex% = GetWarrRow(wrno)
        If rowindex <> -1 Then
            Try
                With grdSearchResults
                    Dim CN = TryCast(.Rows.Item(rowindex).Tag, WarrantManager.WarrantRecord)
                    If CN Is Nothing Then Exit Sub
                    Dim gldsyswarrant = CN.Value
                    gldsyswarrant.Status = "D"
                    gldsyswarrant.Desc = "DELETED"
                    gldsyswarrant.DateStamp = Today.Date
                    ' Unlike DeleteSelectedWarrant, this clears the row's Tag, so
                    ' ShowSelectedWarrant reports no selection for the deleted row.
                    .Rows.Item(rowindex).Tag = Nothing
                    .SetCellValue(.Columns.Item("colStatus").Index, rowindex, gldsyswarrant.Status)
                    .SetCellValue(.Columns.Item("colDescription").Index, rowindex, gldsyswarrant.Desc)
                    .SetCellValue(.Columns.Item("colCancelDate").Index, rowindex, gldsyswarrant.DateStamp.ToShortDateString)
                    .ChangeARowsBackColor(rowindex, Color.Red)
                    ' CurrWarrant is dropped only when its number matches the deleted one.
                    If CurrWarrant IsNot Nothing AndAlso CurrWarrant.Value.No = wrno Then
                        CurrWarrant = Nothing
                    End If
                End With
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub grdSearchResults_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdSearchResults.CellDoubleClick
        ' A double-click on a header cell gives RowIndex -1 and is ignored.
        If e.RowIndex <> -1 Then
            ShowSelectedWarrant(False)
        End If
    End Sub

    Private Sub grdSearchResults_KeyUp(sender As Object, e As KeyEventArgs) Handles grdSearchResults.KeyUp
        Try
            ' Ctrl+Enter on a current row opens that warrant, the keyboard equivalent of
            ' double-clicking.
            If e.Control And e.KeyCode = Keys.Return AndAlso grdSearchResults.GetCurrentRow >= 0 Then
                e.Handled = True
                ShowSelectedWarrant(False)
            End If
        Catch ex As Exception
            _mainForm.DisplayStatus(ex.Message)
        End Try
    End Sub

    Private Sub HandleNumericFieldsValidating(sender As Object, e As CancelEventArgs) _
                                        Handles txtWarrantFrom.Validating,
                                                txtWarrantTo.Validating, txtEmployeeID.Validating
        ' Also called directly by FormatNumericFields with a new CancelEventArgs. In that case, a
        ' Cancel set here does not hold the focus.
        If Not _KeepMsg Then DisplayStatusInMainForm("")
        If sender IsNot Nothing Then
            With DirectCast(sender, TELTANORTextBox)
                ' Any non-numeric entry is emptied, so later checks see either digits or "".
                If Not IsNumeric(.Text) Then
                    .Clear()
                Else
                    If .Name = "txtEmployeeID" Then
                        Dim ssn_len As String = Trim(txtEmployeeID.Text)
                        ' Employee IDs of 6 or fewer digits are zero-padded to 6 ("42" becomes
                        ' "000042"). Exactly 9 digits pass unchanged. Seven or eight digits cancel
                        ' validation and keep the focus in the box.
                        If ssn_len.Length <> 9 Then
                            If ssn_len.Length <= 6 Then
                                ssn_len = GetFixedLengthString(ssn_len, 6, "0"c, False)
                                .Text = ssn_len
                            Else
                                DisplayStatusInMainForm("SSN must have 9 digits")
                                e.Cancel = True
                                txtEmployeeID.SelectAll()
                                txtEmployeeID.Focus()
                            End If
                        End If

                    ElseIf .Name = "txtWarrantTo" Then
                        .Text = GetFormattedNumericValue(.Text, 0, 8)
                    ElseIf .Name = "txtWarrantFrom" Then
                        .Text = GetFormattedNumericValue(.Text, 0, 8)
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub DistFYSelectionChanged(sender As Object, e As EventArgs) Handles cmbDistrict.SelectedIndexChanged, cmbFY.SelectedIndexChanged
        If sender Is Nothing Then Exit Sub
        With DirectCast(sender, TELTANORComboBox)
            ' One handler serves both combos and routes by control name. The CurrDist setter may
            ' also change the status combo.
            If .Name.Contains("FY") Then
                CurrFY = CStr(GetSelectedListItemTag(cmbFY))
            ElseIf .Name.Contains("District") Then
                CurrDist = GetSelectedListItemTagString(cmbDistrict)
            End If
        End With
    End Sub


    Private Sub InvokeEmployeeSearch(searchValue As String, search_category As Employee.EMP_SEARCH_CATEGORY, Optional ShowSearchForm As Boolean = False)
        Dim emp_spec As Employee.EMPLOYEE_SEARCH_SPEC = Nothing
        Dim selectedItem As TELTANORListItem = TryCast(cmbDistrict.SelectedItem, TELTANORListItem)
        Dim district As String

        ' The district combo must have an item with a tag, a numeric non-zero value and a numeric
        ' year, or no employee search runs.
        If selectedItem Is Nothing OrElse selectedItem.ListItemTag Is Nothing Then
            Exit Sub
        Else
            district = selectedItem.ListItemObject.ToString
        End If

        If Not IsNumeric(district) OrElse CInt(district) = 0 Then
            Exit Sub
        End If

        If Not IsNumeric(cmbFY.Text) Then
            Exit Sub
        End If

        emp_spec.District = district
        ' The employee search takes the 3rd and 4th characters of the four-digit year text, which
        ' are its last two digits.
        emp_spec.FiscalYear = Mid(cmbFY.Text, 3, 2)
        emp_spec.SearchCategory = search_category
        emp_spec.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
        emp_spec.SearchType = Employee.EMP_SEARCH_TYPE.Simple
        emp_spec.TermFlag = Employee.EMP_TERM_FLAG.Both
        emp_spec.Value = searchValue

        ' _IsSearching is True only while the employee search request is in progress.
        _IsSearching = True
        _Employees = Employee.Search(_HRSocketProxy, emp_spec)
        If _Employees IsNot Nothing Then
            ' Results are sorted by name before they are shown.
            Array.Sort(_Employees, New Employee.EmployeeSorterByName)
        End If
        _IsSearching = False

        ' When several employees match, the employee search form opens. The selection handler
        ' stays attached only while that dialog is open.
        If ShowSearchForm AndAlso _Employees IsNot Nothing Then
            If _Employees.Length > 1 Then
                EmpSearchForm.tsmName.PerformClick()
                EmpSearchForm.txtName.Text = searchValue
                EmpSearchForm.InvokeSearch(Me, emp_spec)
                AddHandler EmpSearchForm.EmployeeSelected, AddressOf EmpSearchEmployeeSelected
                EmpSearchForm.ShowDialog()
                RemoveHandler EmpSearchForm.EmployeeSelected, AddressOf EmpSearchEmployeeSelected
            ElseIf _Employees.Length = 1 Then
                Application.DoEvents()
                ShowProgress(ApplicationFriendlyName, "Received records. Preparing to display..", 86, True, False, 0)
                Dim empfound = _Employees(0)
            End If
        End If
        Try
            CloseProgress()
        Catch ex As Exception
        End Try

    End Sub

    Private Function FormattedSSN(ssn As String) As String
        Dim fmtssn As String = ""
        ' Only the digits of the input are kept. The masked forms need exactly 9 digits, except
        ' the fully hidden pattern, which is returned as is. For example, 11 characters with two
        ' dashes leave 9 digits, and the pattern "***-**-####" then gives "***-**-" followed by
        ' digits 6–9. Inputs shorter than 9 characters give "".
        If (ssn IsNot Nothing) AndAlso (ssn.Length >= 9) Then
            Dim sbFormat As New StringBuilder(9)
            For i% = 1 To ssn.Length
                If IsNumeric(Mid(ssn, i%, 1)) Then sbFormat.Append(Mid(ssn, i%, 1))
            Next
            Select Case _SSNFormat
                Case "***-**-****"
                    fmtssn = "***-**-****"
                Case "***-**-####"
                    If sbFormat.Length = 9 Then fmtssn = "***-**-" & sbFormat.ToString(5, 4)
                Case Else
                    If sbFormat.Length = 9 Then fmtssn = sbFormat.ToString(0, 3) & "-" & sbFormat.ToString(3, 2) & "-" & sbFormat.ToString(5, 4)
            End Select
        End If
        Return fmtssn
    End Function

    Private Sub EmpSearchEmployeeSelected(SelectedEmployee As Employee.EMP_DATA)
        ' Sets both the textbox and _ssn to the chosen SSN. Because they then match,
        ' ValidateSearchParms keeps the value without reformatting it.
        _Employees = New Employee.EMP_DATA() {SelectedEmployee}
        txtEmployeeID.Text = SelectedEmployee.SSN
        _ssn = SelectedEmployee.SSN
    End Sub

    Private Sub btnEmpSearch_Click(sender As Object, e As EventArgs) Handles btnEmpSearch.Click
        Try
            ' Removing before adding ensures only one subscription exists. The handler is removed
            ' again once the dialog closes.
            RemoveHandler EmpSearchForm.EmployeeSelected, AddressOf EmpSearchEmployeeSelected
            AddHandler EmpSearchForm.EmployeeSelected, AddressOf EmpSearchEmployeeSelected
            ' The search form is limited to the district shown in this control and includes
            ' inactive employees too.
            EmpSearchForm.CurrDistrict = cmbDistrict.Text

            EmpSearchForm.ActiveOnly = False
            EmpSearchForm.ShowDialog()
            RemoveHandler EmpSearchForm.EmployeeSelected, AddressOf EmpSearchEmployeeSelected

        Catch ex As Exception
        End Try
    End Sub
End Class
