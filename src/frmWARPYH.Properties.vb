' Drives a payroll-warrant data entry form: it loads district, fiscal-year and warrant context,
' fills lookup lists, and handles menu, toolbar and grid events for the financial-account and
' voluntary-deduction lines. Initialize sets the district and fiscal year first, because their
' property setters run InitWarrants and refill the lookup lists, and the district object and grid
' setup depend on both values. Menu items and toolbar buttons share one click router, which strips
' each control's three-letter prefix so both map to the same action. The account-line buttons edit
' _FinancialAccountsTable directly, then recompute the payment total and renumber the lines.
Imports System.Data.SqlClient
Imports TELTANORSystem.GUI.Forms
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.FieldConstants
Imports TELTANORSystem.Utility


Partial Public Class frmWARPYH
    Inherits System.Windows.Forms.Form
    Implements IDataForm

    ''' <summary>
    ''' Declared WithEvents, so handlers can subscribe to this callback object's events with Handles
    ''' clauses.
    ''' </summary>
    Private WithEvents _XDSCB As New MyXDSCallBack

#Region "Data Form Essentials"

    ''' <summary>
    ''' Starts False, so master files count as not yet received until code sets this flag.
    ''' </summary>
    Private _MasterfilesReceived As Boolean = False
    ''' <summary>
    ''' The form starts in BUSY_MODE; the Add action later switches it to ADD_MODE, which the
    ''' currTab setter reads.
    ''' </summary>
    Private _mode As DATA_FORM_MODE = DATA_FORM_MODE.BUSY_MODE

    ''' <summary>
    ''' Declared WithEvents so handlers can attach to these masked boxes once they are assigned.
    ''' </summary>
    Private WithEvents _MTBDatePaid As MaskedTextBox
    Private WithEvents _MTBPeriodEnd As MaskedTextBox

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent and takes the main form's selected tree node at the
        ' moment of construction, not a later one.
        MyLinkNode = EntryPoint._mainForm.SelectedNode
    End Sub

    Public Property MyLinkNode() As LinkNode
        Get
            Return _MyLinkNode
        End Get
        Set(ByVal value As LinkNode)
            _MyLinkNode = value
        End Set
    End Property

    Private Property currTab() As Integer
        Get
            Return _currTab
        End Get
        Set(ByVal value As Integer)
            ' Captured before the switch because the account-line buttons are enabled only while
            ' the form is adding a warrant.
            Dim addMode As Boolean = (Mode = DATA_FORM_MODE.ADD_MODE)
            _currTab = value
            ' Values other than 0 to 3 only store the index and leave captions, tooltips and
            ' buttons unchanged.
            Select Case value
                Case 0
                    ' Tab 0 has no grid lines to edit, so all three button groups passed to
                    ' EnableButtons are turned off, whatever the mode.
                    EnableButtons(False, False, False)
                Case 1
                    tsmAddAccountRow.Text = "Add Account Line"
                    tsmRemoveSelectedAccountRow.Text = "Remove Selected Account Line"
                    tsmUpdateSelectedAccountRow.Text = "Update Selected Account Line"
                    tsmClearAccounts.Text = "Clear Accouts"
                    ' Each tooltip is the menu caption plus its shortcut in brackets, for example
                    ' "Add Account Line [" followed by the shortcut text and "]", so captions and
                    ' tooltips stay in step when the tab changes.
                    tsbAddAccountRow.ToolTipText = tsmAddAccountRow.Text & " [" & tsmAddAccountRow.ShortcutKeyDisplayString & "]"
                    tsbRemoveSelectedAccountRow.ToolTipText = tsmRemoveSelectedAccountRow.Text & " [" & tsmRemoveSelectedAccountRow.ShortcutKeyDisplayString & "]"
                    tsbUpdateSelectedAccountRow.ToolTipText = tsmUpdateSelectedAccountRow.Text & " [" & tsmUpdateSelectedAccountRow.ShortcutKeyDisplayString & "]"
                    tsbClearAccounts.ToolTipText = tsmClearAccounts.Text & " [" & tsmClearAccounts.ShortcutKeyDisplayString & "]"
                    ' Tabs 1 and 2 enable only the first group passed to EnableButtons, and only
                    ' in add mode.
                    EnableButtons(addMode, False, False)
                Case 2
                    ' The same menu items and buttons are reused for voluntary deductions; only
                    ' the wording changes on this tab.
                    tsmAddAccountRow.Text = "Add Vol-Ded Line"
                    tsmRemoveSelectedAccountRow.Text = "Remove Selected Vol-Ded Line"
                    tsmUpdateSelectedAccountRow.Text = "Update Selected Vol-Ded Line"
                    tsmClearAccounts.Text = "Clear Vol-Deds"
                    tsbAddAccountRow.ToolTipText = tsmAddAccountRow.Text & " [" & tsmAddAccountRow.ShortcutKeyDisplayString & "]"
                    tsbRemoveSelectedAccountRow.ToolTipText = tsmRemoveSelectedAccountRow.Text & " [" & tsmRemoveSelectedAccountRow.ShortcutKeyDisplayString & "]"
                    tsbUpdateSelectedAccountRow.ToolTipText = tsmUpdateSelectedAccountRow.Text & " [" & tsmUpdateSelectedAccountRow.ShortcutKeyDisplayString & "]"
                    tsbClearAccounts.ToolTipText = tsmClearAccounts.Text & " [" & tsmClearAccounts.ShortcutKeyDisplayString & "]"
                    EnableButtons(addMode, False, False)
                Case 3
                    tsmAddAccountRow.Text = "Add Account Line"
                    tsmRemoveSelectedAccountRow.Text = "Remove Account Line"
                    tsmUpdateSelectedAccountRow.Text = "Update Selected Account Line"
                    tsmClearAccounts.Text = "Clear Accouts"
                    tsbAddAccountRow.ToolTipText = tsmAddAccountRow.Text & " [" & tsmAddAccountRow.ShortcutKeyDisplayString & "]"
                    tsbRemoveSelectedAccountRow.ToolTipText = tsmRemoveSelectedAccountRow.Text & " [" & tsmRemoveSelectedAccountRow.ShortcutKeyDisplayString & "]"
                    tsbUpdateSelectedAccountRow.ToolTipText = tsmUpdateSelectedAccountRow.Text & " [" & tsmUpdateSelectedAccountRow.ShortcutKeyDisplayString & "]"
                    tsbClearAccounts.ToolTipText = tsmClearAccounts.Text & " [" & tsmClearAccounts.ShortcutKeyDisplayString & "]"
                    ' Tab 3 reverses the pattern: the first group stays off and the second and
                    ' third follow add mode.
                    EnableButtons(False, addMode, addMode)
            End Select
        End Set
    End Property
#End Region

#Region "Form Properties"

    ''' <summary>
    ''' Created with the form and declared WithEvents so its events can be handled here.
    ''' </summary>
    Private WithEvents _MTransCtl As New MTransCtl

    ''' <summary>
    ''' Returns True only when warrant initialization succeeds and reports a valid state, and no
    ''' later step throws; every failure shows a message naming the district and year, then returns
    ''' False.
    ''' </summary>
    Public Function Initialize(ByVal caller As Object, ByVal dist As String, ByVal fy As String, ByVal warrantRec As WarrantManager.WarrantRecord) As Boolean
        Try

            ' Writes the backing field directly, bypassing the CurrDist setter, so the CurrFY
            ' assignment on the next line can run InitWarrants with the district already known.
            _currDist = dist
            Me.CurrFY = getFullYear(fy)
            ' A failed or invalid warrant initialization returns False, and so does any later
            ' exception, so the result is True only once initialization and setup both pass.
            If Not (InitWarrants()) Then
                ' The reason text comes from _initwarr.ErrMsg, so InitWarrants must have filled
                ' _initwarr before this point.
                MessageBox.Show("Cannot run WARPYH in District " & dist & " year " & fy & vbCrLf & vbCrLf & "Reason:" & vbCrLf & _initwarr.ErrMsg, "Cannot run WARPYH", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                If Not _initwarr.Valid Then
                    MessageBox.Show("Cannot run WARPYH in District " & dist & " year " & fy & vbCrLf & vbCrLf & "Reason:" & vbCrLf & _initwarr.ErrMsg, "Cannot run WARPYH", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            ' Exceptions from PerformStartupChores are swallowed, so initialization goes on even
            ' when that step fails.
            Try
                PerformStartupChores()
            Catch ex As Exception

            End Try


            qlEmpName.Text = ""

            Me.CurrCaller = caller
            ' Assigning through the setter here refreshes the lookup lists and the district name
            ' label, now that the fiscal year is also set.
            Me.CurrDist = dist
            ' Setting the year again through its setter repeats the InitWarrants check and the
            ' list refresh for the final district and year pair.
            Me.CurrFY = fy
            ' Must follow the district and year assignments: it passes the district as a fixed
            ' three-character string padded with "0" and the year expanded by getFullYear.
            CurrGLDSYSDISTObject = GetGLDSYSDistrictObject(CoreRoutines.GetFixedLengthString(CurrDist, 3, "0"c, False), getFullYear(CurrFY))

            Me.CurrWarrantRecord = warrantRec

            ' Runs after the warrant record is stored, so the synchronization sees the record
            ' passed in by the caller.
            SynchronizeMasterFiles()

            ' Closing the wait form may fail, for example if it is not open; that error is ignored
            ' so initialization can finish.
            Try
                frmWait.Close()
            Catch ex As Exception

            End Try

            PopulateSubjectivityCodes()
        Catch ex As Exception
            MessageBox.Show("Cannot run WARPYH in District " & dist & " year " & fy & vbCrLf & vbCrLf & "Reason:" & vbCrLf & ex.Message, "Cannot run WARPYH", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
        Return True
    End Function

    Public ReadOnly Property SSManager() As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property

    Public Property CurrWarrantRecord() As WarrantManager.WarrantRecord
        Get
            Return _currWarrantRecord
        End Get
        Set(ByVal value As WarrantManager.WarrantRecord)
            _currWarrantRecord = value
        End Set
    End Property
    Public Property CurrPAYAccountsRecords() As WarrantManager.PAYAccountsRecords
        Get
            Return _currPAYAccountsRecords
        End Get
        Set(ByVal value As WarrantManager.PAYAccountsRecords)
            _currPAYAccountsRecords = value
        End Set
    End Property
    Public Property CurrCaller() As Object
        Get
            Return _currCaller
        End Get
        Set(ByVal value As Object)
            _currCaller = value
        End Set
    End Property
    Public Property CurrDist() As String
        Get
            Return _currDist
        End Get
        Set(ByVal value As String)
            _currDist = value

            DisplayStatus("Initializing ...", True)
            If Me.InitWarrants Then
                ' Here, we initialize the warrant system
                DisplayStatus("Getting Locations ...", True)
                PopulateLocations()
                DisplayStatus("Getting Schedule Codes ...", True)
                PopulatePayScheduleCodes(CurrFY)
                DisplayStatus("Getting Pay Types ...", True)
                PopulatePayTypes()
                DisplayStatus("Getting Statutory Deductions ...", True)
                PopulateStatDed(Me.CurrDist, Me.CurrFY)
                DisplayStatus("Getting Voluntary Deductions ...", True)
                PopulateVolDeds()
            End If
            ' The district name label changes only when the new value is numeric; it is looked up
            ' when the current year is also numeric and blanked otherwise, and a non-numeric
            ' district leaves the label as it was.
            If IsNumeric(value) Then
                If IsNumeric(Me.CurrFY) Then
                    DisplayStatus("Getting District Name ...", True)
                    qlDistrictName.Text = GetDistrictName(Me.CurrDist)
                Else
                    qlDistrictName.Text = ""
                End If
            End If

            DisplayStatus("", True)
        End Set
    End Property
    Public Property CurrFY() As String
        Get
            Return _currFY
        End Get
        Set(ByVal value As String)
            ' Numeric input is expanded through getFullYear; anything else stores an empty string,
            ' which CurrFY2 then turns into an empty string too.
            If IsNumeric(value) Then
                _currFY = getFullYear(value)
            Else
                _currFY = ""
            End If

            If IsNumeric(value) Then
                If IsNumeric(Me.CurrDist) Then
                    DisplayStatus("Getting District Name ...", True)
                    qlDistrictName.Text = GetDistrictName(Me.CurrDist)
                Else
                    qlDistrictName.Text = ""
                End If
            End If

            ' Uses the same refresh sequence as the CurrDist setter, so changing either value
            ' reloads the lookup lists for the new pair.
            DisplayStatus("Initializing ...", True)
            If Me.InitWarrants Then
                ' Here, we initialize the warrant system
                DisplayStatus("Getting Locations ...", True)
                PopulateLocations()
                DisplayStatus("Getting Schedule Codes ...", True)
                PopulatePayScheduleCodes(CurrFY)
                DisplayStatus("Getting Pay Types ...", True)
                PopulatePayTypes()
                DisplayStatus("Getting Statutory Deductions ...", True)
                PopulateStatDed(Me.CurrDist, Me.CurrFY)
                DisplayStatus("Getting Voluntary Deductions ...", True)
                PopulateVolDeds()
            End If

            DisplayStatus("", True)
        End Set
    End Property

    Public ReadOnly Property CurrFY2() As String
        Get
            ' Mid is 1-based, so this returns characters 3 and 4 of the stored year; for example
            ' "2024" gives "24".
            Return Mid(_currFY, 3, 2)
        End Get
    End Property

    Public Property CurrGLDSYSDISTObject() As GlobalServerCalls.GLDSYSDistrict
        Get
            Return _currGLDSYSDistObject
        End Get
        Private Set(ByVal value As GlobalServerCalls.GLDSYSDistrict)
            _currGLDSYSDistObject = value
            ' When TWIN is 0 the grid column indices are assigned first, because the ACCTCLASS
            ' index is used on the next lines.
            If TWIN = 0 Then
                AssignColumnIndices()
            End If
            ' The header font and alignment are applied even when the district object is Nothing;
            ' only the account-class setup below needs a value.
            qgFinancialAccounts.Columns(ACCTCLASS).HeaderCell.Style.Font = New Font("Courier New", 9.0!, FontStyle.Regular)
            qgFinancialAccounts.Columns(ACCTCLASS).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            If value IsNot Nothing Then
                qgFinancialAccounts.GlobalGLDSYSDistrict = value.Value
                ' The same district settings configure both account controls, so the entry box and
                ' the grid use one account format.
                modGlobal.SetUpAccountClass(qacAccount, value.Value, True)
                modGlobal.SetUpAccountClass(qacFinancialAccounts, value.Value, True)
                qacFinancialAccounts.AcctTitle = value.Value.AcctTitle
                ' The entry box starts with the format of an empty account, taken from
                ' qacAccount's FormatAcct.
                qacFinancialAccounts.Text = qacAccount.FormatAcct("")
                qgFinancialAccounts.Columns(ACCTCLASS).HeaderText = value.Value.AcctTitle
            End If
        End Set
    End Property

    Public Property CurrCallingForm() As Form
        Get
            Return _currCallingForm
        End Get
        Private Set(ByVal value As Form)
            _currCallingForm = value
        End Set
    End Property

#End Region

#Region "Form-wide event handlers"

    ''' <summary>
    ''' One handler serves each listed menu item and its toolbar twin and forwards to
    ''' HandleMenuItemClick.
    ''' </summary>
    Private Sub CentralMenuClickHandler(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    tsmRecalculate.Click, tsbRecalculate.Click, _
    tsmClear.Click, tsbClear.Click, _
    tsmAdd.Click, tsbAdd.Click, _
    tsmAddAccountRow.Click, tsbAddAccountRow.Click, _
    tsmRemoveSelectedAccountRow.Click, tsbRemoveSelectedAccountRow.Click, _
    tsmClearSelectedTab.Click, tsbClearSelectedTab.Click, _
    tsmUpdateSelectedAccountRow.Click, tsbUpdateSelectedAccountRow.Click, _
    tsmClearAccounts.Click, tsbClearAccounts.Click, _
    tsmSaveAndReturn.Click, tsbSaveAndReturn.Click, _
    tsmSaveAndStay.Click, tsbSaveAndStay.Click, _
    tsmPrintScreen.Click, tsbPrintScreen.Click, _
    tsmGridOutput.Click, tsbGridOutput.Click, _
    tsmExit.Click, tsbExit.Click, _
    tsmShowStatus.Click
        HandleMenuItemClick(sender, e)
    End Sub

    Private Sub HandleMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If sender IsNot Nothing Then
            Dim senders As ToolStripItem
            senders = TryCast(sender, ToolStripItem)
            If senders IsNot Nothing Then
                ' A wait cursor is shown while the action runs and reset to Default after the
                ' Select Case.
                Me.Cursor = Cursors.WaitCursor
                ' Mid from position 4 drops the three-character prefix, so "tsmSaveAndStay" and
                ' "tsbSaveAndStay" both give "SaveAndStay" and choose the same case.
                Select Case Mid(senders.Name, 4)
                    Case "Exit" ' Exit
                        Me.Close()
                    Case "Add" ' Add
                        txtWarrantNo.Clear()
                        qlWarrantAvailable.Text = ""
                        ' Tab 0 is chosen when IsCaliforniaRet returns True and tab 1 otherwise,
                        ' so the button state matches the retirement type before add mode starts.
                        If IsCaliforniaRet() Then
                            currTab = 0
                        Else
                            currTab = 1
                        End If
                        TabControl1.SelectedTab = tpRetirementInformation
                        Mode = DATA_FORM_MODE.ADD_MODE
                        ' The warrant number box is disabled and enabled again before it takes
                        ' focus.
                        Me.txtWarrantNo.Enabled = False
                        Me.txtWarrantNo.Enabled = True
                        txtWarrantNo.Focus()
                    Case "SaveAndReturn" ' SaveAndReturn
                        ' The menu and toolbar stay disabled while saving, so no other command can
                        ' start until SaveAndReturn returns.
                        msMain.Enabled = False
                        tsMain.Enabled = False
                        SaveAndReturn()
                        msMain.Enabled = True
                        tsMain.Enabled = True
                    Case "SaveAndStay" ' SaveAndStay
                        msMain.Enabled = False
                        tsMain.Enabled = False
                        SaveAndStay()
                        msMain.Enabled = True
                        tsMain.Enabled = True
                    Case "Clear" ' Clear
                        ClearForm()
                    Case "ClearAccounts"
                        ClearAccounts()
                    Case "ClearSelectedTab"
                        ClearSelectedTab()
                    Case "RemoveSelectedAccountRow"
                        RemoveSelectedAccountRow()
                    Case "AddAccountRow"
                        AddAccountRow()
                    Case "UpdateSelectedAccountRow"
                        UpdateSelectedAccountRow()
                    Case "PrintScreen" ' Print Screen
                        TELTANORSystem.GUI.Forms.modGlobal.PrintForm(Me)
                    Case "GridOutput" ' Grid Output
                        ' Grid output follows the current tab: tab 1 exports financial accounts,
                        ' tab 2 voluntary deductions, and tabs 0 and 3 do nothing.
                        Select Case currTab
                            Case 0
                            Case 1 ' Financial Accounts
                                qgFinancialAccounts.OutputGrid()
                            Case 2 ' Voluntary Deductions
                                qgVDSelected.OutputGrid()
                            Case 3
                        End Select
                    Case "ShowStatus" ' Show Status
                        TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowStatus("Client server activity")
                    Case "Recalculate" ' recalculate...
                        ' Only an OK answer recalculates, since recalculation overwrites any pay
                        ' amounts the user has typed.
                        If MessageBox.Show("Warning:" & vbCrLf & "Recalculation will overwrite any entries you have made to the Pay Amounts", "Recalculate Pay Amounts", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, "Calculate Anyway") = Windows.Forms.DialogResult.OK Then
                            CalculatePayAmounts()
                        End If
                End Select
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Keeps each menu item's Enabled state in step with its toolbar button; only the six buttons
    ''' listed here are mirrored.
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbPrintScreen.EnabledChanged, tsbGridOutput.EnabledChanged, tsbExit.EnabledChanged, tsbClear.EnabledChanged, tsbClearAccounts.EnabledChanged, tsbAdd.EnabledChanged
        If sender IsNot Nothing Then
            Dim senders As ToolStripButton
            Dim tsmName As String
            Dim tsm As ToolStripMenuItem = Nothing


            senders = CType(sender, ToolStripButton)
            ' Builds the menu item name from the button name by swapping the prefix, for example
            ' "tsbClear" becomes "tsmClear".
            tsmName = "tsm" & senders.Name.Substring(3)

            For i As Integer = 0 To msMain.Items.Count - 1
                Try
                    ' Each top-level menu's drop-down is searched by name; an item that is not a
                    ' ToolStripMenuItem makes the cast throw, and the loop moves on to the next
                    ' one.
                    tsm = CType(CType(msMain.Items(i), ToolStripMenuItem).DropDownItems(tsmName), ToolStripMenuItem)
                Catch ex As Exception
                    Continue For
                End Try
                If tsm IsNot Nothing Then
                    ' A match in more than one menu would have each copy set to the button's
                    ' state.
                    tsm.Enabled = senders.Enabled
                End If
            Next
        End If
    End Sub


#Region "Grid Controls' Event Handlers"
    ''' <summary>
    ''' Having a handler stops the grid's default data error dialog; the errors are ignored.
    ''' </summary>
    Private Sub qgFinancialAccounts_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles qgFinancialAccounts.DataError

    End Sub

    Private Sub qgFinancialAccounts_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles qgFinancialAccounts.RowsAdded
        Try
            ' Line numbers are rebuilt after each row change; any exception is ignored so grid
            ' events never raise errors.
            RenumberLines()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub qgFinancialAccounts_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles qgFinancialAccounts.RowsRemoved
        Try
            RenumberLines()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Handle GUI Events for Financial Accounts (Account Numbers: BarGrid)"
#Region "btnAdd_Click, btnUpdSelRow_Click, btnRemEntry_Click"
    Private Sub btnAddEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddEntry.Click
        Dim formattedText As String
        Dim row As DataRow
        Dim index As Integer

        ' The limit is checked before validation, so a 25th line is refused even when the account
        ' itself is valid.
        If qgFinancialAccounts.RowCount >= 24 Then
            DisplayStatus("Cannot add more than 24 account lines")
            Exit Sub
        End If

        If ValidateFinancialAccount() Then
            ' Populate the financial accounts table from the textbox data
            formattedText = qacFinancialAccounts.FormattedText
            If AccountIsInGrid(formattedText, index) Then
                DisplayStatus("This account is already in the grid at line " & (index + 1).ToString & ".")
            Else
                ' Store the accountcode in the table
                Try
                    row = MakeFADataRow()
                    ' MakeFADataRow returns Nothing when no row can be built; the method then
                    ' stops without touching the table or the total.
                    If row Is Nothing Then Exit Sub
                    _FinancialAccountsTable.Rows.Add(row)
                    ' AcceptChanges commits the new row so the table holds no pending Added state.
                    _FinancialAccountsTable.AcceptChanges()
                    'Paymt Recalculate

                    UpdatePaymentTotal()
                    RenumberLines()
                    ' Make Sure the ColorGrid Knows About Changes
                    With qgFinancialAccounts
                        If .Rows.Count > 0 Then
                            ' Moves the selection to the first cell of the last grid row.
                            .CurrentCell = .Rows(.Rows.Count - 1).Cells(0)
                        End If
                    End With
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub

    Private Sub btnUpdateSelectedRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateSelectedRow.Click
        Dim formattedText As String
        Dim oldRow As DataRow
        Dim newRow As DataRow
        Dim index As Integer

        ' With no current cell there is no row to replace, so the button does nothing.
        If qgFinancialAccounts.CurrentCell Is Nothing Then Exit Sub

        If ValidateFinancialAccount() Then

            formattedText = qacFinancialAccounts.FormattedText
            Try
                ' Uses the grid's row index as the table row index, so grid rows and table rows
                ' must stay in the same order.
                oldRow = _FinancialAccountsTable.Rows(qgFinancialAccounts.CurrentCell.RowIndex)
                newRow = MakeFADataRow()
                If newRow Is Nothing Then

                ElseIf Not String.Equals(oldRow(C_ACCTCLASS).ToString, newRow(C_ACCTCLASS).ToString) AndAlso AccountIsInGrid(formattedText, index) Then
                    DisplayStatus("This account is already in the grid at line " & (index + 1).ToString & ".")
                Else
                    ' Values are copied column by column into the existing row, which keeps its
                    ' position in the table instead of being removed and added again.
                    For colNo As Integer = 0 To _FinancialAccountsTable.Columns.Count - 1
                        oldRow(colNo) = newRow(colNo)
                    Next colNo
                    _FinancialAccountsTable.AcceptChanges()
                    UpdatePaymentTotal()
                End If
                ' Renumbering runs even when no new row was built or a duplicate was reported.
                RenumberLines()

            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub btnRemoveEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveEntry.Click
        Dim lineNo As Integer
        If qgFinancialAccounts.CurrentCell Is Nothing Then Exit Sub
        lineNo = qgFinancialAccounts.CurrentCell.RowIndex
        Dim row As DataRow = _FinancialAccountsTable.Rows(lineNo)
        ' Delete followed by AcceptChanges removes the row from the table at once, so row indices
        ' shift down before the selection is restored.
        _FinancialAccountsTable.Rows(lineNo).Delete()
        _FinancialAccountsTable.AcceptChanges()
        ' Make Sure the ColorGrid Knows About Changes
        UpdatePaymentTotal()
        Try
            RenumberLines()
            With qgFinancialAccounts
                If .Rows.Count > 0 Then
                    ' The selection stays at the same index, which now holds the following line,
                    ' or falls back to the new last row; removing index 4 from five lines leaves
                    ' four and selects index 3.
                    If lineNo < .Rows.Count Then
                        .CurrentCell = .Rows(lineNo).Cells(0)
                    Else
                        .CurrentCell = .Rows(.Rows.Count - 1).Cells(0)
                    End If
                End If
            End With
        Catch

        End Try

    End Sub

#End Region

    Private Sub cmsFinancialAccounts_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles cmsFinancialAccounts.ItemClicked
        Dim controlMenu As ToolStripMenuItem = TryCast(e.ClickedItem, ToolStripMenuItem)
        If controlMenu IsNot Nothing Then
            ' Items are matched by control name, so renaming either context-menu item requires
            ' updating its Case.
            Select Case controlMenu.Name
                Case tsmFADeleteRow.Name
                    RemoveSelectedAccountRow()
                Case tsmFAEditRow.Name
                    ShowFARowDetails()
            End Select
        End If
    End Sub
#End Region

    Private Sub qgSubjectivityCodes_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles qgSubjectivityCodes.CellClick
        ' Row index -1 is the header row and is ignored.
        If e.RowIndex <> -1 Then
            Try
                ' The clicked row's first cell value selects the matching entry in qcbSubjVD; an
                ' empty cell makes ToString throw, and that exception is swallowed, leaving the
                ' selection unchanged.
                Dim stringValue As String = qgSubjectivityCodes.Rows(e.RowIndex).Cells(0).Value.ToString
                qcbSubjVD.SelectedValue = stringValue

            Catch ex As Exception

            End Try

        End If
    End Sub
End Class
