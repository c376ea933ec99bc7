' Provides a docked search panel for warrants of type "APY", filtered by district, fiscal year,
' warrant-number range, date range and status, and lists the matches in a grid. Startup fills the
' district, year and status lists, and the Load handler restores the last criteria from the shared
' WARAPC presets. PerformSearch validates the inputs, writes them back into those presets, builds
' the search parameters, sends them through the socket proxy and passes the records to
' DisplayWarrants. Each grid row keeps its record in its Tag, which ShowSelectedWarrant reads to
' open or reuse a single frmWARAPC detail form.
Option Explicit On
Imports System.ComponentModel
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls

Public Class ucWarrantSearch

#Region "Constructors"

    ''' <summary>
    ''' Runs once, before the first use of the class, so the status list is filled exactly one time;
    ''' Dictionary.Add throws on a duplicate key, so a second call to InitStatusDictionary would
    ''' fail.
    ''' </summary>
    Shared Sub New()
        InitStatusDictionary()
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Dock = DockStyle.Fill

        ' Perform all startup chores
        PerformStartupChores()

    End Sub

#End Region

#Region "Private/Shared Properties"

    ''' <summary>
    ''' Shared by every instance; it maps a one-letter status code to its description and feeds both
    ''' the status dropdown and GetStatusDescFromCode.
    ''' </summary>
    Private Shared _statusDictionary As Generic.Dictionary(Of String, String) = _
        New Generic.Dictionary(Of String, String)

    Public Shared Property StatusDictionary As Generic.Dictionary(Of String, String)
        Get
            Return _statusDictionary
        End Get
        Private Set(ByVal value As Generic.Dictionary(Of String, String))
            _statusDictionary = value
        End Set
    End Property

    Private Shared Sub InitStatusDictionary()
        With StatusDictionary
            .Add("A", "All")
            .Add("O", "Outstanding")
            .Add("C", "Cancelled")
            .Add("S", "Stopped")
            .Add("V", "Voided")
            .Add("X", "Outlawed")
            .Add("R", "Redeemed")
        End With
    End Sub

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Starts as the logged-on user's district and is then kept in step with the district dropdown
    ''' by DistFYSelectionChanged.
    ''' </summary>
    Dim _currDist As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
    Public Property CurrDist As String
        Get
            Return _currDist
        End Get
        Set(ByVal value As String)
            _currDist = value

            ' In the voided district the status is set to Voided
            Try
                ' District "00" forces the status filter to Voided; any failure while selecting it
                ' is ignored, so the district is still stored.
                If (value = "00") Then
                    SelectItemByTag(Me.cmbStatus, "V")
                End If
            Catch ex As Exception

            End Try
        End Set
    End Property

    Dim _currFY As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear
    Public Property CurrFY As String
        Get
            Return _currFY
        End Get
        Set(ByVal value As String)
            _currFY = value
        End Set
    End Property

    ''' <summary>
    ''' Both PerformSearch and the Load handler work on this same shared presets object, so criteria
    ''' entered here are restored the next time a search panel loads.
    ''' </summary>
    Friend ReadOnly Property CurrPresets As WarrantPresets.WARAPCPresets = _
        WarrantPresets.DefaultWarrantPresets.WARAPC

    Public Property CurrWarrant As WarrantManager.WarrantRecord

    Private _frmWARAPC As frmWARAPC

    ' FTS-17476
    Private Sub ShowSelectedWarrant()

        ' The current row's Tag holds the WarrantRecord placed there by DisplayWarrants; with no
        ' usable row or Tag, the method returns without doing anything.
        Try
            Me.CurrWarrant = CType(grdSearchResults.Rows(grdSearchResults.GetCurrentRow).Tag,  _
                                   WarrantManager.WarrantRecord)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Records from district "00" are never opened in the detail form.
        If (Not (Me.CurrWarrant Is Nothing)) AndAlso Not CurrWarrant.Value.DiNo = "00" Then
            ' Only one detail form is kept; a new one is created only when none exists or the last
            ' one has been disposed, otherwise its district, year and record are replaced.
            If _frmWARAPC Is Nothing OrElse _frmWARAPC.IsDisposed Then
                ' Create the new detail form
                _frmWARAPC = New frmWARAPC(Me, Me.CurrWarrant.Value.DiNo, _
                                           Me.CurrWarrant.Value.YrNo, Me.CurrWarrant)

            Else
                ' Form already exists. Don't create a new one
                With _frmWARAPC
                    .CurrDist = Me.CurrWarrant.Value.DiNo
                    .CurrFY = Me.CurrWarrant.Value.YrNo
                    .CurrWarrantRecord = Me.CurrWarrant
                End With

            End If

            ' Display the data
            _frmWARAPC.DisplayData()

            'Show the new form, catch any exception and simply show the form
            Try
                _frmWARAPC.ShowForm(EntryPoint._mainForm)
            Catch ex As InvalidOperationException
                _frmWARAPC.Visible = False
                _frmWARAPC.ShowForm(EntryPoint._mainForm)
            Catch ex As Exception
                'Do nothing
            End Try
        End If

    End Sub

    Private Function ValidateSearchParms() As Boolean
        ' Numeric fields are reformatted first so that the IsNumeric and CInt checks below see the
        ' normalized text.
        FormatNumericFields()

        ' A search over every district (blank) or every year (non-numeric FY) needs a starting
        ' warrant number; for example, a blank district with FY 2019 and an empty 'Warrant from'
        ' is rejected.
        If (String.IsNullOrEmpty(Trim(Me.CurrDist)) OrElse Not IsNumeric(cmbFY.Text)) AndAlso
            Not IsNumeric(txtWarrantFrom.Text) Then
            DisplayStatusInMainForm("A search in all districts or all years must be limited " & _
                                    "by warrant number (individual or range)")
            Return False
        End If

        ' The district/year pair is checked only when a real district other than "00" and a year
        ' are both set; the district is turned into a three-character string filled with "0"
        ' before the lookup.
        If (Not String.IsNullOrEmpty(Trim(CurrDist))) AndAlso Not CurrDist = "00" AndAlso Not Trim(CurrFY) = "" Then
            ' Validate that dist and year exist
            If GetGLDSYSDistrictObject(TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(CurrDist, 3, "0"c, False), getFullYear(CurrFY)) Is Nothing Then
                DisplayStatusInMainForm("The selected Dist/FY information is not available")
                Return False
            End If
        End If

        ' A 'Warrant to' without a 'Warrant from' is rejected, and a 'Warrant to' smaller than the
        ' 'Warrant from' is rejected; a non-numeric 'Warrant to' is accepted and later treated as
        ' a single warrant.
        If IsNumeric(txtWarrantFrom.Text) Then

            If IsNumeric(txtWarrantTo.Text) AndAlso CInt(Trim(txtWarrantTo.Text)) < CInt(Trim(txtWarrantFrom.Text)) Then
                DisplayStatusInMainForm("'Warrant from' value should be less/equal to 'Warrant to'")
                txtWarrantTo.Focus()
                Return False
            End If
        ElseIf IsNumeric(txtWarrantTo.Text) Then
            DisplayStatusInMainForm("Please enter the 'Warrant from' value")
            txtWarrantTo.Focus()
            Return False
        End If

        ' A cleared end date skips the date-order check, because PerformSearch later copies the
        ' start date into it.
        If Not isZeroDate(qdtEndDate.DateOnScreen) AndAlso qdtEndDate.DateOnScreen < qdtStartDate.DateOnScreen Then
            DisplayStatusInMainForm("'Date from' value should be less/equal to 'Date to'")
            qdtStartDate.Focus()
            Return False
        End If

        Return True

    End Function

    Private Sub DisplayStatusInMainForm(ByVal msg As String)
        EntryPoint._mainForm.DisplayStatus(msg)
    End Sub

    Private Sub FormatNumericFields()

        ' The Validating handler is called directly here with throwaway CancelEventArgs, so the
        ' text is normalized even when the boxes never lost focus.
        HandleNumericFieldsValidating(txtWarrantFrom, New CancelEventArgs)
        HandleNumericFieldsValidating(txtWarrantTo, New CancelEventArgs)

    End Sub

#End Region

#Region "Private Procedures"

    Private Sub PerformStartupChores()

        ' The order matters: the lists must be filled before ClearSearchPanel or the Load handler
        ' can select items in them.
        LoadDistrictDropdown(cmbDistrict, True, True, "  ")
        PopulateFiscalYears()
        PopulateStatusCodes()
        ResetDates()
        ClearResultsGrid()
        EnableDisableDistFYChange()

        'Format total column
        grdSearchResults.Columns(10).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub

    Private Sub EnableDisableDistFYChange()
        ' Whether district and year can be edited comes from the user's WARAPC security settings.
        Me.cmbDistrict.Editable = UserSecurityManager.USERSEC_WARAPC.CanChangeDistrict
        Me.cmbFY.Editable = UserSecurityManager.USERSEC_WARAPC.CanChangeFY
    End Sub

    Private Sub ResetDates()
        With Me.qdtStartDate
            .Style = TELTANORDatePickerStyle.qrtBusinessDateTimePicker
            .ClearDate()
        End With
        With Me.qdtEndDate
            .Style = TELTANORDatePickerStyle.qrtBusinessDateTimePicker
            .ClearDate()
        End With
    End Sub

    ''' <summary>
    ''' Index 0 is a blank entry, which is why the counter starts at 1; with valid years {2022,
    ''' 2023, 2024} and logon year 2023, the loop leaves selectedIndex at 2. If the logon year is
    ''' not in the list, the blank entry stays selected.
    ''' </summary>
    Private Sub PopulateFiscalYears()
        Dim validYears() As String
        Dim selectedIndex As Integer = 0
        Dim counter As Integer = 1

        validYears = UserSecurityManager.USERSEC_CHGFY.GetValidYears

        With Me.cmbFY
            .Items.Clear()
            .AddItem("", "")

            For Each yr As String In validYears
                .AddItem(yr, yr)
                If yr = UserSecurityManager.USERSEC_CHGFY.LogonYear.ToString Then
                    selectedIndex = counter
                End If
                counter = counter + 1
            Next

            .SelectedIndex = selectedIndex
            .Enabled = UserSecurityManager.USERSEC_CHGFY.AllowChange
        End With
    End Sub

    Private Sub PopulateStatusCodes()
        With Me.cmbStatus
            ' Each item shows "code - description", such as "O - Outstanding", and uses the bare
            ' code as its tag; index 0 is the first entry enumerated from the dictionary.
            For Each kvp As Generic.KeyValuePair(Of String, String) In StatusDictionary
                Dim displayText As String = kvp.Key & " - " & kvp.Value
                .AddItem(displayText, kvp.Key)
            Next
            .SelectedIndex = 0
        End With
    End Sub

#End Region

#Region "Public Shared Functions"

    Public Shared Function GetStatusDescFromCode(ByVal code As String) As String
        ' Blank or Nothing input returns Nothing, and so does any code not in the dictionary; the
        ' lookup uses the code as given and does not trim it.
        If String.IsNullOrEmpty(Trim(code)) Then Return Nothing

        Dim status As String = Nothing
        If StatusDictionary.ContainsKey(code) Then
            status = StatusDictionary(code)
        End If
        Return status
    End Function

#End Region

#Region "Friend Functions"

    Friend Sub PerformSearch()

        ' The previous status message is cleared before validation, so only this search's outcome
        ' or error is shown.
        DisplayStatusInMainForm(Nothing)

        If ValidateSearchParms() Then

            ' The presets are saved before the search runs, so the criteria are kept for the next
            ' Load even if the search finds nothing.
            With CurrPresets
                .di = Format(GetSelectedListItemTagString(cmbDistrict), "")
                .fy = Format(GetSelectedListItemTag(cmbFY), "")
                .WarrantFrom = Me.txtWarrantFrom.Text
                .WarrantTo = Me.txtWarrantTo.Text
                .DateFrom = qdtStartDate.DateOnScreen
                .DateTo = qdtEndDate.DateOnScreen
                ' The first character of the display text, such as "O" from "O - Outstanding", is
                ' the status code.
                .status = cmbStatus.Text.Substring(0, 1)
            End With

            Dim parms As New WarrantManager.WarrantSearchParms

            With parms
                .WarrantType = "APY"
                .Dist = GetSelectedListItemTagString(cmbDistrict)
                .FY = GetSelectedListItemTag(cmbFY)
                .WarrantFrom = Me.txtWarrantFrom.Text
                ' An empty 'Warrant from' becomes eight spaces; otherwise it is turned into an
                ' eight-character string filled with "0".
                If String.IsNullOrEmpty(.WarrantFrom) Then
                    .WarrantFrom = Space(8)
                Else
                    .WarrantFrom = TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(.WarrantFrom, 8, "0"c, False)
                End If
                .WarrantTo = Me.txtWarrantTo.Text
                ' A non-numeric 'Warrant to' copies the 'Warrant from', so entering only 12
                ' searches for that one warrant, and leaving both blank sends eight spaces for
                ' each end.
                If Not IsNumeric(.WarrantTo) Then
                    .WarrantTo = .WarrantFrom
                End If
                .DateFrom = qdtStartDate.DateOnScreen
                .DateTo = qdtEndDate.DateOnScreen
                ' A cleared end date becomes the start date, which limits the search to a single
                ' day.
                If isZeroDate(.DateTo) Then
                    .DateTo = .DateFrom
                End If
                .Status = GetSelectedListItemTag(cmbStatus)
                ' No SSN/employee filter is used, so the field is sent as nine spaces, and the
                ' hand-warrant flag is sent as a single space.
                .ssn_empid = Space(9)
                .HandWarrantFlag = " "
            End With

            ' The object is rebuilt from its own fields through the full constructor before it is
            ' sent.
            parms = New WarrantManager.WarrantSearchParms(parms.WarrantType, parms.Dist, parms.FY, parms.WarrantFrom, _
                                                          parms.WarrantTo, parms.DateFrom, parms.DateTo, parms.Status, _
                                                          parms.ssn_empid, parms.HandWarrantFlag)

            Dim results As WarrantManager.WarrantRecords = GetWarrants(parms)
            If Not results Is Nothing AndAlso Not results.Warrants Is Nothing Then
                Dim multiple As String = ""
                ' Every count except 1 gets "(s)", so an empty array reports "0 warrant record(s)
                ' found", while a Nothing result reports "No warrant records found".
                If Not results.Warrants.Length = 1 Then
                    multiple = "(s)"
                End If
                DisplayStatusInMainForm(results.Warrants.Length.ToString & " warrant record" & multiple & " found")
            Else
                DisplayStatusInMainForm("No warrant records found")
            End If

            ' Called even when nothing was found, so the grid is always cleared of the previous
            ' results.
            DisplayWarrants(results)
        End If

    End Sub

    Friend Sub DisplayWarrants(ByVal warrants As WarrantManager.WarrantRecords)

        With grdSearchResults
            ' The grid is cleared before the empty check, so a Nothing or empty result leaves an
            ' empty grid.
            .ClearGrid()

            If warrants Is Nothing OrElse warrants.Warrants Is Nothing OrElse _
               warrants.Warrants.Length < 1 Then Exit Sub

            ' The row counter advances together with AddRow, so each SetCellValue writes to the
            ' row that was just added.
            Dim row As Integer = 0
            For Each warrant As WarrantManager.WarrantRecord In warrants.Warrants
                .AddRow()
                .SetCellValue(colWarrantNumber.Index, row, warrant.Value.No)
                .SetCellValue(colDistrict.Index, row, warrant.Value.DiNo)
                .SetCellValue(colYear.Index, row, warrant.Value.YrNo)
                .SetCellValue(colDatePaid.Index, row, GetDateInStandardTELTANORFomat(warrant.Value.DatePaid))
                .SetCellValue(colStatus.Index, row, warrant.Value.Status)

                Dim outlatFlag As String = warrant.Value.Flag
                ' The displayed flag is "Y" only for a stored flag of "X", and "N" for any other
                ' value.
                outlatFlag = IIf(outlatFlag = "X", "Y", "N")
                .SetCellValue(colFlag.Index, row, outlatFlag)

                .SetCellValue(colCancelDate.Index, row, GetDateInStandardTELTANORFomat(warrant.Value.DateStamp))
                .SetCellValue(colVendor.Index, row, warrant.Value.VeNo)
                Dim ssn As String = warrant.Value.Ssn
                .SetCellValue(colName.Index, row, warrant.Value.Name)
                .SetCellValue(colAmount.Index, row, "$" & FormatNumericString(warrant.Value.Amount, "#,##0.00"))
                .SetCellValue(colDescription.Index, row, warrant.Value.Desc)
                ' A non-numeric reissue number shows as a blank cell.
                If IsNumeric(warrant.Value.ReissueNo) Then
                    .SetCellValue(colReissueNo.Index, row, warrant.Value.ReissueNo)
                Else
                    .SetCellValue(colReissueNo.Index, row, "")
                End If
                .SetCellValue(colProcessDate.Index, row, GetDateInStandardTELTANORFomat(warrant.Value.ProcessDate))
                .SetCellValue(colProcessID.Index, row, warrant.Value.ProcessId)
                ' The process time is formatted only when a process date exists; otherwise the
                ' cell is left blank.
                If Not isZeroDate(warrant.Value.ProcessDate) Then
                    .SetCellValue(colProcessTime.Index, row, HPTimetoStrMulti(warrant.Value.ProcessTime, "HH:mm:ss"))
                Else
                    .SetCellValue(colProcessTime.Index, row, "")
                End If

                Dim refType As String = warrant.Value.RefType
                .SetCellValue(colRefType.Index, row, refType)
                ' The reference number is filled only when a reference type is present.
                If Not String.IsNullOrEmpty(Trim(refType)) Then
                    .SetCellValue(colRefNo.Index, row, warrant.Value.RefNo)
                End If

                ' ShowSelectedWarrant reads this Tag to get the full record behind the row.
                .Rows(row).Tag = warrant
                row += 1
            Next

            'Sort by warrant id
            .SortByColumn(0, SortOrder.None)

            'Highlight the first row if there is any row
            If .Rows.Count >= 1 Then
                ' With exactly one match, the detail form opens at once, with no double-click
                ' needed.
                .GoToRow(0)

                'If there is only 1 row, show corresponding warrant on the detail form
                If .Rows.Count = 1 Then
                    ShowSelectedWarrant()
                End If
            End If
        End With

    End Sub

    Friend Function GetWarrants(ByVal parms As WarrantManager.WarrantSearchParms) As WarrantManager.WarrantRecords
        ' Sends the search through the main program's shared socket proxy.
        Return WarrantManager.SearchWarrants(EntryPoint._MySocketProxy, parms)
    End Function

    Friend Sub ClearSearchPanel()
        ' District and fiscal year go back to the logged-on user's defaults, and the status goes
        ' back to the first list entry.
        SelectItemByTag(Me.cmbDistrict, TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo)
        SelectItemByTag(Me.cmbFY, getFullYear(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear))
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

#End Region

#Region "Private Events"

    'FTS-17474
    Private Sub grdSearchResults_CellDoubleClick(ByVal sender As Object, _
                                                 ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
                                                 Handles grdSearchResults.CellDoubleClick
        ' A RowIndex of -1 is the column header, which has no warrant behind it.
        If Not (e.RowIndex = -1) Then
            ShowSelectedWarrant()
        End If
    End Sub

    Private Sub HandleNumericFieldsValidating(ByVal sender As Object, ByVal e As CancelEventArgs) _
    Handles txtWarrantFrom.Validating, txtWarrantTo.Validating

        If Not sender Is Nothing Then
            With CType(sender, TELTANORTextBox)
                ' Blank or whitespace-only text is cleared; any other text is passed to
                ' GetFormattedNumericValue with 0 and 8. Cancel is never set, so focus is never
                ' held in the box.
                If String.IsNullOrEmpty(Trim(.Text)) Then
                    .Clear()
                Else
                    .Text = GetFormattedNumericValue(.Text, 0, 8)
                End If
            End With
        End If

    End Sub

    Private Sub DistFYSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cmbFY.SelectedIndexChanged, cmbDistrict.SelectedIndexChanged

        If sender IsNot Nothing Then
            ' The two combos are told apart by name: any sender whose name contains "FY" updates
            ' the year, and the other updates the district, which can force the Voided status
            ' through the CurrDist setter.
            If CType(sender, TELTANORComboBox).Name.Contains("FY") Then
                CurrFY = GetSelectedListItemTag(Me.cmbFY)
            Else
                CurrDist = GetSelectedListItemTagString(Me.cmbDistrict)
            End If
        End If

    End Sub

    Private Sub ucWarrantSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Security set the District
            If Me.cmbDistrict.Enabled AndAlso Me.cmbDistrict.Editable Then
                ' District has been enabled from Class 0 Users, retrieve from presets
                SelectItemByString(Me.cmbDistrict, _currPresets.di, True, True, -1)
            Else
                ' District from User saved Last Values 
                SelectItemByString(Me.cmbDistrict, _currDist, True, True, -1)
            End If

            ' Status is enabled for all users
            If Me.cmbStatus.Editable Then
                ' A blank preset status leaves the default first status entry in place.
                If Not Trim(_currPresets.status) = "" Then
                    SelectItemByString(Me.cmbStatus, _currPresets.status, True, True, -1)
                End If
            End If

            If Me.cmbFY.Enabled AndAlso Me.cmbFY.Editable Then
                ' A numeric, non-zero preset year is expanded with getFullYear before it is
                ' selected; otherwise the current year is used.
                If IsNumeric(_currPresets.fy) AndAlso CInt(_currPresets.fy) <> 0 Then
                    SelectItemByString(Me.cmbFY, getFullYear(_currPresets.fy), True, True, -1)
                Else
                    SelectItemByString(Me.cmbFY, _currFY, True, True, -1)
                End If
            Else
                SelectItemByString(Me.cmbFY, _currFY, True, True, -1)
            End If

            ' Any exception in this block skips all the remaining restores without any message.
            Me.txtWarrantFrom.Text = _currPresets.WarrantFrom
            Me.txtWarrantTo.Text = _currPresets.WarrantTo
            Me.qdtStartDate.Value = _currPresets.DateFrom
            Me.qdtEndDate.Value = _currPresets.DateTo

        Catch ex As Exception
            ' Do nothing
        End Try

    End Sub

    Private Sub ucWarrantSearch_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Keeps the bottom of the results panel 11 pixels above the bottom of the control; for
        ' example, a height of 600 with the panel top at 150 gives a panel height of 439.
        Me.pnlSearchResults.Height = Me.Height - Me.pnlSearchResults.Top - 11
    End Sub

    'FTS-17474
    Private Sub grdSearchResults_KeyUp(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.KeyEventArgs) _
                             Handles grdSearchResults.KeyUp
        Try
            ' Ctrl+Enter on a valid current row opens the detail form, and the key is marked as
            ' handled.
            If e.Control And e.KeyCode = Keys.Enter Then
                If grdSearchResults.GetCurrentRow >= 0 Then
                    e.Handled = True
                    ShowSelectedWarrant()
                End If
            End If
        Catch ex As Exception
            ' An error here is shown in the main form's status bar instead of being thrown.
            EntryPoint._mainForm.DisplayStatus(ex.Message)
        End Try
    End Sub

#End Region

End Class
