' Searches warrant records of type "APY" by district, fiscal year, warrant-number range, date
' range and status, lists them in a grid, and opens a reused frmWARAPH detail form to view them or
' to add new ones. PerformSearch validates the inputs, saves them into the shared presets, builds
' the search parameters and passes the results to DisplayWarrants. Each grid row's Tag carries the
' WarrantRecord that ShowSelectedWarrant, DeleteSelectedWarrant and UpdateDeletedWarrantInGrid
' read back. CurrDist and CurrFY are kept in step with the district and year combos by the
' selection-changed handler. The _AppendToGrid flag is set only by a refresh with custom
' parameters, and it makes DisplayWarrants add rows instead of replacing them.
Imports System.Text
Imports System.Windows
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase

Public Class ucHandWarrantSearch
    ''' <summary>
    ''' Status code to description map, filled once by the shared constructor and shared by every
    ''' instance. It drives the status combo and GetStatusDescFromCode.
    ''' </summary>
    Private Shared _statusDictionary As New Dictionary(Of String, String)

    ''' <summary>
    ''' Both initializers capture the logged-on user's district and year when the control is
    ''' constructed; the combo handlers overwrite them later.
    ''' </summary>
    Private _currDist As String = (TELTANORClass.UserDiNo)
    Private _currFY As String = (TELTANORClass.UserYear)
    ''' <summary>
    ''' True only while PerformSearch is handling a refresh with custom parameters; PerformSearch
    ''' resets it after DisplayWarrants has read it.
    ''' </summary>
    Private _AppendToGrid As Boolean
    ''' <summary>
    ''' Points at the shared default presets, so the inputs PerformSearch writes here are what the
    ''' Load handler restores the next time a search panel loads.
    ''' </summary>
    Private ReadOnly _currPresets As WarrantPresets.WARAPHPresets = WarrantPresets.DefaultWarrantPresets.WARAPH
    Private _currWarrant As WarrantManager.WarrantRecord
    ''' <summary>
    ''' One detail form is kept per search control and is reused until it is disposed.
    ''' </summary>
    Private _frmWARAPH As frmWARAPH

    Friend ReadOnly Property CurrPresets As WarrantPresets.WARAPHPresets
        Get
            Return _currPresets
        End Get
    End Property

    ''' <summary>
    ''' Runs before the first instance is built, so PopulateStatusCodes in the instance constructor
    ''' always finds the entries. Add throws on a duplicate key, so each code may appear only once.
    ''' </summary>
    Shared Sub New()
        InitStatusDictionary()
    End Sub

    Public Sub New()
        InitializeComponent()
        Me.Dock = DockStyle.Fill
        ' Fills the combos and clears the grid before Load runs; Load then selects the preset
        ' values in them.
        PerformStartupChores()
    End Sub

    Private Shared Sub InitStatusDictionary()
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

    ''' <summary>
    ''' Restores the last search inputs. The district preset is used only when the user may edit the
    ''' district; otherwise the current district is used, or the logon district if the current one
    ''' is not numeric.
    ''' </summary>
    Private Sub ucHandWarrantSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If (cmbDistrict.Enabled AndAlso cmbDistrict.Editable) Then
                modGlobal.SelectItemByString(cmbDistrict, CurrPresets.di, True, True, -1)
            ElseIf IsNumeric(_currDist) Then
                modGlobal.SelectItemByString(cmbDistrict, _currDist, True, True, -1)
            Else
                modGlobal.SelectItemByString(cmbDistrict, (TELTANORClass.UserDiNo), True, True, -1)
            End If

            ' A fiscal-year preset of "0" or a non-numeric value falls back to _currFY. For
            ' example, fy "0" selects the year captured at construction.
            If (cmbFY.Enabled AndAlso cmbFY.Editable AndAlso IsNumeric(_currPresets.fy) AndAlso CInt(_currPresets.fy) <> 0) Then
                modGlobal.SelectItemByString(cmbFY, getFullYear(_currPresets.fy), True, True, -1)
            Else
                modGlobal.SelectItemByString(cmbFY, _currFY, True, True, -1)
            End If
            txtWarrantFrom.Text = _currPresets.WarrantFrom
            txtWarrantTo.Text = _currPresets.WarrantTo
            qdtStartDate.Value = _currPresets.DateFrom
            qdtEndDate.Value = _currPresets.DateTo
            modGlobal.SelectItemByString(cmbStatus, _currPresets.status, True, True, -1)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ucHandWarrantSearch_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Stretches the results panel down to the control's bottom edge, leaving an 11-pixel
        ' margin.
        pnlSearchResults.Height = Me.Height - pnlSearchResults.Top - 11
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
                ' Choosing district "00" also moves the status combo to the "V" (Voided) entry.
                If (value = "00") Then modGlobal.SelectItemByTag(cmbStatus, "V")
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

    ''' <summary>
    ''' Opens the detail form for the grid's current row, in add mode when addmode is True and in
    ''' view mode otherwise. AddFrom and the double-click and Ctrl+Enter handlers share this path.
    ''' </summary>
    Private Sub ShowSelectedWarrant(Optional ByVal addmode As Boolean = False)
        Try
            ' The Tag holds the WarrantRecord stored by DisplayWarrants. Rows cleared by
            ' UpdateDeletedWarrantInGrid have a Nothing Tag and end at the "No warrant has been
            ' selected" message.
            CurrWarrant = grdSearchResults.Rows(grdSearchResults.GetCurrentRow).Tag
        Catch ex As Exception
            Exit Sub
        End Try

        If (CurrWarrant Is Nothing) Then
            EntryPoint._mainForm.DisplayStatus("No warrant has been selected")
            Exit Sub
        End If

        If (_frmWARAPH Is Nothing OrElse _frmWARAPH.IsDisposed) Then
            ' The district and year passed to the form come from the selected record, not from the
            ' search combos. A two-digit year is widened with getFullYear.
            _frmWARAPH = New frmWARAPH(Me, CurrWarrant.Value.DiNo, getFullYear(CurrWarrant.Value.YrNo), CurrWarrant)
        Else
            With _frmWARAPH
                .CurrDist = CurrWarrant.Value.DiNo
                .CurrFY = getFullYear(CurrWarrant.Value.YrNo)
                .CurrWarrantRecord = CurrWarrant
            End With
        End If

        If (addmode) Then
            _frmWARAPH.DisplayData(CurrWarrant, DATA_FORM_MODE.DM_ADD_MODE)
        Else
            _frmWARAPH.DisplayData(CurrWarrant, DATA_FORM_MODE.DM_VIEW_MODE)
        End If
        ' If showing the form raises InvalidOperationException, the form is hidden and shown a
        ' second time.
        Try
            _frmWARAPH.ShowForm(EntryPoint._mainForm)
        Catch ex As InvalidOperationException
            _frmWARAPH.Visible = False
            _frmWARAPH.ShowForm(EntryPoint._mainForm)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns False and shows a status message at the first rule that fails. Checked in order: the
    ''' Dist/FY pair exists, the warrant range is ordered, and the date range is ordered.
    ''' </summary>
    Private Function ValidateSearchParms() As Boolean
        ' Numeric fields are normalised first so the IsNumeric checks below see the formatted
        ' text.
        FormatNumericFields()

        ' A blank district, district "00" or a blank year skips the check that the district/year
        ' pair exists.
        If (Trim(CurrDist) <> "" AndAlso CurrDist <> "00" AndAlso Trim(CurrFY) <> "") Then
            Dim dinofy = GetGLDSYSDistrictObject(CoreRoutines.GetFixedLengthString(CurrDist, 3, "0"c, False), getFullYear(CurrFY))

            If (dinofy Is Nothing) Then
                DisplayStatusInMainForm("The selected Dist/FY information is not available")
                Return False
            End If
        End If

        ' From 500 and To 100 fails with focus on To. To without a numeric From fails. From alone
        ' passes and becomes a single-warrant search in PerformSearch.
        If (IsNumeric(txtWarrantFrom.Text)) Then
            If (IsNumeric(txtWarrantTo.Text)) Then
                If (CInt(Trim(txtWarrantTo.Text)) < CInt(Trim(txtWarrantFrom.Text))) Then
                    DisplayStatusInMainForm("'Warrant from' value should be less/equal to 'Warrant to'")
                    txtWarrantTo.Focus()
                    Return False
                End If
            End If
        Else
            If (IsNumeric(txtWarrantTo.Text)) Then
                DisplayStatusInMainForm("Please enter the 'Warrant from' value")
                txtWarrantFrom.Focus()
                Return False
            End If
        End If

        ' A zero end date means no upper bound, so the order of the dates is checked only when an
        ' end date is set.
        If Not isZeroDate(qdtEndDate.DateOnScreen) AndAlso qdtEndDate.DateOnScreen < qdtStartDate.DateOnScreen Then
            DisplayStatusInMainForm("'Date from' value should be less/equal to 'Date to'")
            qdtStartDate.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub DisplayStatusInMainForm(msg As String)
        EntryPoint._mainForm.DisplayStatus(msg)
    End Sub

    Private Sub FormatNumericFields()
        ' Calls the Validating handler directly with a throwaway CancelEventArgs, so a value typed
        ' without leaving the field is still formatted before it is validated.
        HandleNumericFieldsValidating(txtWarrantFrom, New System.ComponentModel.CancelEventArgs)
        HandleNumericFieldsValidating(txtWarrantTo, New System.ComponentModel.CancelEventArgs)
    End Sub

    ''' <summary>
    ''' Fills the district, year and status combos, blanks the dates and grid, and applies the
    ''' district-change permission. Runs once from the constructor, before Load.
    ''' </summary>
    Private Sub PerformStartupChores()
        modGlobal.LoadDistrictDropdown(cmbDistrict, False, True, "  ")
        PopulateFiscalYears()
        PopulateStatusCodes()
        ResetDates()
        ClearResultsGrid()
        EnableDisableDistFYChange()
        grdSearchResults.Columns("colAmount").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    Private Sub EnableDisableDistFYChange()
        ' The district can be edited only when the user's security allows changing district.
        cmbDistrict.Editable = UserSecurityManager.USERSEC_WARAPH.CanChangeDistrict
    End Sub

    Private Sub ResetDates()
        With qdtStartDate
            .Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.TELTANORDateTextBox
            .ClearDate()
        End With
        With qdtEndDate
            .Style = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.TELTANORDateTextBox
            .ClearDate()
        End With
    End Sub

    ''' <summary>
    ''' Adds a blank item at index 0, so the first real district gets index 1. currindex advances
    ''' only for added districts, so defaultindex matches the combo position of the logon district.
    ''' </summary>
    Private Sub PopulateDistricts()
        Dim val_Renamed As String = Nothing

        Dim sb As New StringBuilder
        Dim defaultindex As Integer = -1
        Dim currindex As Integer = 1

        With cmbDistrict
            .Items.Clear()
            .AddItem("", "")

            For Each districtdictentry As KeyValuePair(Of String, GlobalServerCalls.GLDSYSDistrict) In _GLDSYSDistrictDictionary
                If UserSecurityManager.IsDistrictAllowed(districtdictentry.Value.DistNo) Then
                    val_Renamed = districtdictentry.Value.Value.No
                    If Not .Items.Contains(val_Renamed) Then
                        .AddItem(val_Renamed, val_Renamed)

                        ' The values are compared as integers, so "5" and "005" are treated as the
                        ' same district.
                        If CInt(val_Renamed) = CInt(TELTANORClass.UserDiNo) Then
                            defaultindex = currindex
                        End If
                        currindex += 1
                    End If
                End If
            Next districtdictentry

            If .Items.Count = 0 Then
                With sb
                    .AppendLine("Your system is not configured correctly to perform this operation.")
                    .AppendLine()
                    .AppendLine("Specific cause: District info couldn't be retrieved")
                End With
                MsgBox(sb.ToString(), MsgBoxStyle.Critical, "Warrants")
                End
            ElseIf defaultindex < 0 Then
                With sb
                    .AppendLine("Your system is not configured correctly to perform this operation.")
                    .AppendLine()
                    .AppendLine("Specific cause: Logon district not found in district records.")
                End With
                MsgBox(sb.ToString(), MsgBoxStyle.Critical, "Warrants")
                End
            Else
                Try
                    .SelectedIndex = defaultindex
                Catch ex As Exception
                End Try
            End If
        End With
    End Sub

    Private Sub PopulateFiscalYears()
        Dim fy = UserSecurityManager.USERSEC_CHGFY.GetValidYears

        ' Stays 0, the blank item, when the logon year is not among the valid years.
        Dim lidx As Integer = 0

        With cmbFY
            .Items.Clear()
            .AddItem("", "")
            Dim idx As Integer = 1
            For Each yr In fy
                .AddItem(yr, yr)
                If (yr = UserSecurityManager.USERSEC_CHGFY.LogonYear.ToString) Then
                    lidx = idx
                End If
                idx = idx + 1
            Next
            .SelectedIndex = lidx
            ' The year combo can be changed only when fiscal-year changes are allowed for the
            ' user.
            .Enabled = UserSecurityManager.USERSEC_CHGFY.AllowChange
        End With
    End Sub

    Private Sub PopulateStatusCodes()
        With cmbStatus
            For Each s As KeyValuePair(Of String, String) In StatusDictionary
                ' Items display as "code - description" and carry the code as their tag.
                ' PerformSearch relies on the first character of the displayed text being the
                ' code.
                .AddItem(s.Key & " - " & s.Value, CStr(s.Key))
            Next s

            ' Selects the first entry the dictionary enumerates.
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Returns "" for an index outside the grid. Otherwise it returns the warrant-number cell as
    ''' text.
    ''' </summary>
    Public Function GetWarrNo(ByVal irow As Integer) As String
        If ((irow < 0) Or (irow > grdSearchResults.Rows.Count - 1)) Then
            GetWarrNo = ""
        Else
            GetWarrNo = Format(grdSearchResults.Rows(irow).Cells("colWarrantNumber").Value, "")
        End If
    End Function

    ''' <summary>
    ''' Scans the grid in order and returns the first row whose warrant number equals WarrNo, or -1
    ''' when none matches. The match compares the formatted text exactly.
    ''' </summary>
    Public Function GetWarrRow(ByVal WarrNo As String) As Integer
        Dim ii As Integer

        With grdSearchResults
            For ii = 0 To .Rows.Count - 1
                If Format(.Rows(ii).Cells("colWarrantNumber").Value, "") = WarrNo Then
                    GetWarrRow = ii
                    Exit Function
                End If
            Next
        End With
        GetWarrRow = -1
    End Function

    ''' <summary>
    ''' Blank or whitespace-only codes and unknown codes both return Nothing. The lookup is not
    ''' trimmed and is case-sensitive, so "o" finds nothing.
    ''' </summary>
    Public Shared Function GetStatusDescFromCode(ByVal code As String) As String
        If (String.IsNullOrEmpty(Trim(code))) Then
            Return Nothing
        Else
            Dim desc As String = Nothing
            If (StatusDictionary.ContainsKey(code)) Then
                desc = StatusDictionary.Item(code)
            End If
            Return desc
        End If
    End Function

    Friend Function ResultsCount() As Integer
        Return grdSearchResults.Rows.Count
    End Function

    ''' <summary>
    ''' Opens the detail form with no warrant record for a new entry, falling back to the logon
    ''' district and year when none is selected.
    ''' </summary>
    Friend Sub AddNew()
        Dim dist As String = CurrDist
        Dim year4 As String = CurrFY

        If (Trim(dist) = "") Then dist = TELTANORClass.UserDiNo
        If (year4 = "") Then year4 = getFullYear(TELTANORClass.UserYear)

        If (_frmWARAPH Is Nothing OrElse _frmWARAPH.IsDisposed) Then
            _frmWARAPH = New frmWARAPH(Me, dist, year4, Nothing)
        Else
            With _frmWARAPH
                .CurrDist = dist
                .CurrFY = year4
                .CurrWarrantRecord = Nothing
            End With
        End If

        _frmWARAPH.DisplayData()

        Try
            _frmWARAPH.ShowForm(EntryPoint._mainForm)
        Catch ex As InvalidOperationException
            _frmWARAPH.Visible = False
            _frmWARAPH.ShowForm(EntryPoint._mainForm, DATA_FORM_MODE.DM_ADD_MODE)
            _frmWARAPH.Mode = DATA_FORM_MODE.DM_ADD_MODE
        Catch ex As Exception
        End Try
    End Sub

    Friend Sub AddFrom()
        ShowSelectedWarrant(True)
    End Sub

    ''' <summary>
    ''' With CustomWSP the form inputs are ignored and the results are appended to the grid in place
    ''' of the row matching CustomWSP.WarrantFrom. Without it, the inputs are validated, saved as
    ''' presets and turned into fixed-width search parameters.
    ''' </summary>
    Friend Sub PerformSearch(Optional ByVal CustomWSP As WarrantManager.HANDWarrantSearchParms = Nothing)
        DisplayStatusInMainForm(Nothing)

        Dim wsp As WarrantManager.HANDWarrantSearchParms
        Dim retwarrants As WarrantManager.WarrantRecords = Nothing

        If (CustomWSP IsNot Nothing) Then
            DisplayStatusInMainForm("Updating search results ...")
            wsp = CustomWSP
            _AppendToGrid = True
        Else
            If (Not ValidateSearchParms()) Then Exit Sub

            With CurrPresets
                .di = cmbDistrict.Text
                .fy = Format(GetSelectedListItemTag(cmbFY), "")
                .WarrantFrom = txtWarrantFrom.Text
                .WarrantTo = txtWarrantTo.Text
                .DateFrom = qdtStartDate.DateOnScreen
                .DateTo = qdtEndDate.DateOnScreen
                ' Takes the code from the displayed text, for example "O - Outstanding" gives "O".
                .status = (cmbStatus.Text.Substring(0, 1))
            End With

            wsp = New WarrantManager.HANDWarrantSearchParms

            With wsp
                .WarrantType = "APY"
                .Dist = GetSelectedListItemTagString(cmbDistrict)
                ' A numeric district is made three characters long with '0' as the fill character.
                ' A blank or non-numeric district becomes three spaces.
                If IsNumeric(.Dist) Then .Dist = CoreRoutines.GetFixedLengthString(.Dist, 3, "0"c, False) Else .Dist = Space(3)
                .FY = GetSelectedListItemTag(cmbFY)
                If IsNumeric(.FY) = False Then .FY = Space(4)
                .WarrantFrom = (txtWarrantFrom.Text)
                ' A non-numeric start becomes eight spaces; a numeric one is made eight characters
                ' long with '0' as the fill character.
                If (Not IsNumeric(.WarrantFrom)) Then .WarrantFrom = Space(8) Else .WarrantFrom = CoreRoutines.GetFixedLengthString(.WarrantFrom, 8, "0"c, False)
                .WarrantTo = (txtWarrantTo.Text)
                ' Copies the already normalised start. For example, From "123" and blank To
                ' searches for the single warrant 123, and a blank From and To give two blank
                ' bounds.
                If Not IsNumeric(.WarrantTo) Then .WarrantTo = .WarrantFrom
                .DateFrom = qdtStartDate.DateOnScreen
                .DateTo = qdtEndDate.DateOnScreen
                ' An empty end date reuses the start date, which makes a single-day search.
                If (isZeroDate(.DateTo)) Then
                    .DateTo = .DateFrom
                End If
                .Status = GetSelectedListItemTag(cmbStatus)
            End With
        End If

        retwarrants = GetWarrants(wsp)

        If (retwarrants IsNot Nothing) Then
            If (retwarrants.Warrants IsNot Nothing) Then
                If _AppendToGrid Then
                    ' Removes the existing row for the refreshed warrant so the appended result
                    ' replaces it instead of duplicating it.
                    Dim selrow = GetWarrRow(CustomWSP.WarrantFrom)
                    If selrow >= 0 Then
                        Try
                            grdSearchResults.RemoveRow(selrow)
                        Catch ex As Exception
                        End Try
                    End If
                    DisplayStatusInMainForm(retwarrants.Warrants.Length.ToString & " new warrant record found")
                Else
                    Dim srch = ""
                    ' Adds "s" for any count other than one, so 0 and 2 read "records" and 1 reads
                    ' "record".
                    If (retwarrants.Warrants.Length <> 1) Then srch = "s"
                    DisplayStatusInMainForm(retwarrants.Warrants.Length.ToString & " warrant record" & srch & " found")
                End If
            Else
                DisplayStatusInMainForm("No warrant records found")
            End If
        Else
            DisplayStatusInMainForm("No warrant records found")
        End If

        ' DisplayWarrants must run before the flag is reset, because it reads _AppendToGrid to
        ' decide whether to clear the grid.
        DisplayWarrants(retwarrants)
        _AppendToGrid = False
    End Sub

    ''' <summary>
    ''' Clears the grid unless appending, then adds one row per warrant whose number is numeric and
    ''' stores the record in the row's Tag.
    ''' </summary>
    Friend Sub DisplayWarrants(ByVal warrants As WarrantManager.WarrantRecords)
        Dim idx As Integer
        Dim cancelstr As String = Nothing
        Dim lname As String

        With grdSearchResults
            If Not _AppendToGrid Then .ClearGrid()

            If (warrants IsNot Nothing AndAlso warrants.Warrants IsNot Nothing AndAlso warrants.Warrants.Length >= 1) Then
                ' Starts at the current row count so appended rows are addressed after the
                ' existing ones. Skipped warrants do not advance idx.
                idx = .Rows.Count
                For Each warrant In warrants.Warrants
                    If (IsNumeric(warrant.Value.No)) Then
                        .AddRow()
                        .SetCellValue(.Columns("colWarrantNumber").Index, idx, warrant.Value.No)
                        .SetCellValue(.Columns("colDistrict").Index, idx, warrant.Value.DiNo)
                        .SetCellValue(.Columns("colYear").Index, idx, warrant.Value.YrNo)
                        .SetCellValue(.Columns("colDatePaid").Index, idx, getDateInStandardTELTANORFomat(warrant.Value.DatePaid))
                        .SetCellValue(.Columns("colStatus").Index, idx, warrant.Value.Status)

                        cancelstr = warrant.Value.Flag
                        ' A flag of "X" shows as "Y"; any other flag shows as "N".
                        cancelstr = IIf(cancelstr = "X", "Y", "N")
                        .SetCellValue(.Columns("colFlag").Index, idx, cancelstr)

                        .SetCellValue(.Columns("colCancelDate").Index, idx, getDateInStandardTELTANORFomat(warrant.Value.DateStamp))
                        .SetCellValue(.Columns("colDescription").Index, idx, warrant.Value.Desc)
                        .SetCellValue(.Columns("colVendor").Index, idx, warrant.Value.VeNo)

                        cancelstr = warrant.Value.Ssn
                        lname = warrant.Value.Name

                        .SetCellValue(.Columns("colName").Index, idx, lname)
                        .SetCellValue(.Columns("colAmount").Index, idx, "$" & FormatNumericString(warrant.Value.Amount, "#,##0.00"))
                        .SetCellValue(.Columns("colReissueNo").Index, idx, warrant.Value.ReissueNo)
                        .SetCellValue(.Columns("colProcessDate").Index, idx, getDateInStandardTELTANORFomat(warrant.Value.ProcessDate))
                        .SetCellValue(.Columns("colProcessID").Index, idx, warrant.Value.ProcessId)
                        .SetCellValue(.Columns("colProcessTime").Index, idx, HPTimetoStrMulti(warrant.Value.ProcessTime, "HH:mm:ss"))
                        cancelstr = warrant.Value.RefType
                        .SetCellValue(.Columns("colRefType").Index, idx, cancelstr)
                        ' The reference number is shown only when the reference type is not blank.
                        If (Not String.IsNullOrEmpty(Trim(cancelstr))) Then
                            .SetCellValue(.Columns("colRefNo").Index, idx, warrant.Value.refno)
                        End If


                        .Rows(idx).Tag = warrant
                        idx += 1
                    End If
                Next

                If _AppendToGrid Then
                    ' After appending, every row but the last is deselected and the last row, the
                    ' one just added, becomes current.
                    If (.Rows.Count > 0 And idx > 0) Then
                        For i = 0 To .Rows.Count - 2
                            .Rows(i).Selected = False
                        Next
                        .GoToRow(.Rows.Count - 1)
                    End If
                Else
                    ' After a fresh search the grid is sorted by warrant number. If exactly one
                    ' warrant was found, its detail form opens at once.
                    .SortByColumn(.Columns("colWarrantNumber").Index, SortOrder.None)
                    If .Rows.Count >= 1 Then
                        .GoToRow(0)
                        If .Rows.Count = 1 Then ShowSelectedWarrant()
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Inserts dashes after the 3rd and 5th characters, so "123456789" gives "123-45-6789". Shorter
    ''' input gives shorter groups, for example "1234" gives "123-4-".
    ''' </summary>
    Friend Function FormatSSN(ByVal ssn As String) As String
        If (ssn Is Nothing) Then
            Return Nothing
        Else
            Dim sb As New StringBuilder

            With sb
                .Append(Mid(ssn, 1, 3))
                .Append("-")
                .Append(Mid(ssn, 4, 2))
                .Append("-")
                .Append(Mid(ssn, 6, 4))
            End With

            Return sb.ToString
        End If
    End Function

    Friend Function GetWarrants(parms As WarrantManager.HANDWarrantSearchParms) As WarrantManager.WarrantRecords
        Return WarrantManager.SearchHANDWarrants(EntryPoint._MySocketProxy, parms)
    End Function

    ''' <summary>
    ''' Resets the inputs to the logon district and year, blank dates and numbers, and the first
    ''' status entry.
    ''' </summary>
    Friend Sub ClearSearchPanel()
        modGlobal.SelectItemByTag(cmbDistrict, (TELTANORClass.UserDiNo))
        modGlobal.SelectItemByTag(cmbFY, getFullYear(TELTANORClass.UserYear))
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

    ''' <summary>
    ''' Collects the selected rows' records first, skipping rows without a warrant number, then
    ''' sends one delete request per record. Each response is shown in the status bar.
    ''' </summary>
    Public Sub DeleteSelectedWarrant()
        Dim idx As Integer
        Dim warrsno = ""
        Dim selrowno As Integer

        Dim warrs() As WarrantManager.WarrantRecord
        Dim warrnos() As String
        Dim warrscount As Integer

        Try
            With grdSearchResults
                Dim selrowcount As Integer = .SelectedRows.Count

                If selrowcount = 0 Then
                    EntryPoint._mainForm.DisplayStatus("No warrant has been selected")
                    Exit Sub
                End If

                ' Sized to the full selection. Only the first warrscount entries are filled.
                ReDim warrnos(0 To (selrowcount - 1))
                ReDim warrs(0 To (selrowcount - 1))

                For i As Integer = 0 To .SelectedRows.Count - 1
                    selrowno = .SelectedRows(i).Index
                    warrsno = GetWarrNo(selrowno)
                    If (warrsno <> "") Then
                        warrs(warrscount) = grdSearchResults.Rows(selrowno).Tag
                        warrnos(warrscount) = warrsno
                        warrscount = warrscount + 1
                    End If
                Next i
            End With
        Catch ex As Exception
            Exit Sub
        End Try

        If (warrscount = 0) Then
            EntryPoint._mainForm.DisplayStatus("No warrant has been selected")
            Exit Sub
        End If

        For idx = 0 To warrscount - 1
            CurrWarrant = warrs(idx)

            Dim delp As New WarrantManager.DeleteHandWarrantParms
            With delp
                ' The delete uses the district and year of the selected warrant record, not the
                ' values currently held in CurrDist and CurrFY.
                .Year4 = getFullYear(CurrWarrant.Value.YrNo)
                .DiNo = CurrWarrant.Value.DiNo
                .WarrantNo = CurrWarrant.Value.No
            End With

            Dim resp As WarrantManager.DeleteWarrantResponse = WarrantManager.DeleteWarrant(EntryPoint._MySocketProxy, delp)
            EntryPoint._mainForm.DisplayStatus(resp.ToString)
            ' After a successful delete the record is marked as status "D" with description
            ' "DELETED" and today's date, so the grid row keeps showing it.
            If (resp.IsOK) Then
                Dim wv As TELTANORSystem.Databases.GLDSYS.WARRANT = CurrWarrant.Value
                With wv
                    .DateStamp = Today().Date
                    .Desc = "DELETED"
                    .Status = "D"
                End With
                ' The edited warrant value is assigned back to the record so the row's Tag holds
                ' the deleted state.
                CurrWarrant.Value = wv

                ' The row is found again by warrant number, the first row with that number.
                Dim rowno = GetWarrRow(delp.WarrantNo)
                If (rowno >= 0) Then
                    With grdSearchResults
                        .Rows(rowno).Tag = CurrWarrant
                        .SetCellValue(.Columns("colStatus").Index, rowno, wv.Status)
                        .SetCellValue(.Columns("colDescription").Index, rowno, wv.Desc)
                        .SetCellValue(.Columns("colCancelDate").Index, rowno, wv.DateStamp.ToShortDateString)
                        .ChangeARowsBackColor(rowno, System.Drawing.Color.Red)
                    End With
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Marks the grid row for warrant wrno as deleted and clears its Tag, so it can no longer be
    ''' opened. The current warrant is also cleared when it has the same number.
    ''' </summary>
    Public Sub UpdateDeletedWarrantInGrid(wrno As String)
        Dim rowno As Integer = GetWarrRow(wrno)

        If (rowno <> -1) Then
            Try
                With grdSearchResults
                    Dim wr As WarrantManager.WarrantRecord = TryCast(.Rows(rowno).Tag, WarrantManager.WarrantRecord)
                    If (wr Is Nothing) Then Exit Sub
                    Dim wv As TELTANORSystem.Databases.GLDSYS.WARRANT = wr.Value
                    With wv
                        .Status = "D"
                        .Desc = "DELETED"
                        .DateStamp = Today().Date
                    End With

                    .Rows(rowno).Tag = Nothing

                    .SetCellValue(.Columns("colStatus").Index, rowno, wv.Status)
                    .SetCellValue(.Columns("colDescription").Index, rowno, wv.Desc)
                    .SetCellValue(.Columns("colCancelDate").Index, rowno, wv.DateStamp.ToShortDateString)
                    .ChangeARowsBackColor(rowno, System.Drawing.Color.Red)

                    ' Stops a later action from using the current warrant once its row has been
                    ' cleared.
                    If CurrWarrant IsNot Nothing AndAlso CurrWarrant.Value.No = wrno Then
                        CurrWarrant = Nothing
                    End If
                End With
            Catch ex As Exception
            End Try
        End If
    End Sub

#Region "Form/Control Events"
    Private Sub grdSearchResults_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdSearchResults.CellDoubleClick
        'This could be a column header and if we are sorting by column header
        'it will save a lot of cpu cycles to figure this before searching for
        'the warrant in question
        If e.RowIndex = -1 Then Exit Sub
        ShowSelectedWarrant()
    End Sub

    Private Sub grdSearchResults_KeyUp(sender As Object, e As KeyEventArgs) Handles grdSearchResults.KeyUp
        Try
            ' Ctrl+Enter opens the current row, but only when the grid has a current row.
            If e.Control And e.KeyCode = Keys.Enter Then
                If grdSearchResults.GetCurrentRow >= 0 Then
                    e.Handled = True
                    ShowSelectedWarrant()
                End If
            End If
        Catch ex As Exception
            EntryPoint._mainForm.DisplayStatus(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Blank or whitespace-only text is cleared to empty. Other text is replaced by
    ''' modGlobal.GetFormattedNumericValue's result, which the IsNumeric checks in validation and
    ''' search then see.
    ''' </summary>
    Private Sub HandleNumericFieldsValidating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtWarrantFrom.Validating, txtWarrantTo.Validating
        If (sender Is Nothing) Then Exit Sub
        Dim ctrl As TELTANORTextBox = CType(sender, TELTANORTextBox)
        If (String.IsNullOrEmpty(Trim(ctrl.Text))) Then
            ctrl.Clear()
        Else
            ctrl.Text = modGlobal.GetFormattedNumericValue(ctrl.Text, 0, 8)
        End If
    End Sub

    Private Sub DistFYSelectionChanged(sender As Object, e As EventArgs) Handles cmbFY.SelectedIndexChanged, cmbDistrict.SelectedIndexChanged
        If (sender Is Nothing) Then Exit Sub
        Dim cbo As TELTANORComboBox = CType(sender, TELTANORComboBox)

        ' Picks the target by control name, checking "FY" first. Setting CurrDist goes through its
        ' setter, so district "00" also switches the status combo.
        If (cbo.Name.Contains("FY")) Then
            CurrFY = modGlobal.GetSelectedListItemTag(cmbFY)
        ElseIf (cbo.Name.Contains("District")) Then
            CurrDist = modGlobal.GetSelectedListItemTagString(cmbDistrict)
        End If
    End Sub
#End Region
End Class
