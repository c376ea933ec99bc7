' Prepares the hand payroll warrant entry form and supplies the helpers it uses while the user
' works. PerformStartupChores sets up the toolbar, status strip, dates, districts, program option
' and security, then fills lookup tables and the control groups used for clearing.
' SetApplicableMode and GetUserSec share the Mode field, and the district combo's editability
' follows whatever Mode holds when GetUserSec runs. The grid helpers read cells through the
' integer column positions that AssignColumnIndices stores. Saving goes through SaveData, and
' AddWarrant sends the shared _WARPYHUpdate buffer to the server and records the outcome in
' _AddSucceeded.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases

Partial Public Class frmWARPYH
    Inherits System.Windows.Forms.Form
    Implements IDataForm


    '*****************************************************************************
    '*  Procedure:   SetApplicableMode
    '*  Description: determine if should be in query view mode only -- based on
    '*               security and current record existence
    '*****************************************************************************
    Private Sub SetApplicableMode()
        ' Only the flag "W" grants write access. Any other value, including blank, forces view
        ' mode and returns at once. On that path GetUserSec is not called from here, so the
        ' district combo keeps its current editability.
        If MyLinkNode.SecurityFlag <> "W" Then
            Mode = TELTANOREnumerations.DATA_FORM_MODE.VIEW_MODE
            Exit Sub
        End If
        ' A caller that asked for add mode (Add from) keeps it.
        If Mode = TELTANOREnumerations.DATA_FORM_MODE.ADD_MODE Then Exit Sub
        'when searching get too many extraneous results if don't have at least one criteria

        If CurrWarrantRecord IsNot Nothing AndAlso VB.Format(CurrWarrantRecord.Value.No) <> "" AndAlso VB.Format(CurrWarrantRecord.Value.Status) <> "D" Then
            ' Reached when a record is loaded, its number formats to a non-empty string and its
            ' status is not "D"; such a warrant is shown read-only. GetUserSec is not called on
            ' this branch.
            Mode = TELTANOREnumerations.DATA_FORM_MODE.VIEW_MODE
        Else
            ' Reached when there is no record, its number is blank or its status is "D". Add mode
            ' is set first so that GetUserSec, called next, sees add mode and applies the user's
            ' change-district right to the combo.
            Mode = TELTANOREnumerations.DATA_FORM_MODE.ADD_MODE
            GetUserSec()
        End If
    End Sub

    '*****************************************************************************
    '*  Procedure:   PerformStartupChores
    '*  Description: set up various UI and control properties to get ready to display data
    '*****************************************************************************
    Private Sub PerformStartupChores()
        'setup the toolbar and main form menus
        SetupToolbarAndMenus()
        'assign items to the employee ui object and set values to default (blank)
        qlEmpName.Text = "" 'for stuff like strings this is fine since I want no value displayed...
        'setup the status strip(s)
        SetupStatusStrips()
        'set type for date pickers on the form
        ChangeDatePickerStyle(Me, TELTANOREnumerations.TELTANORDatePickerStyle.LocalCalendar)
        'clear the dates off the form so it doesn't default to the current date
        ClearDatesOnForm(Me)

        'set the mode to view only if appropriate
        If MyLinkNode.SecurityFlag <> "W" Then Mode = TELTANOREnumerations.DATA_FORM_MODE.VIEW_MODE

        ' GetUserSec runs after the security check above, so a user without "W" access gets a
        ' locked district combo. A user with access gets whatever Mode held on entry.
        PopulateDistricts()
        GetProgramOption()
        GetUserSec()


        ' Each of these setup steps has its own Try with an empty Catch. An exception in one step
        ' is discarded without any message, and the remaining steps still run.
        Try
            SetupFinancialAccountsTable()
        Catch ex As Exception

        End Try

        Try
            SetupVDSelectedTable()
        Catch ex As Exception

        End Try

        Try
            PopulateTaxCalcTypes()
        Catch ex As Exception

        End Try

        Try
            PopulateTaxAnnFactor()
        Catch ex As Exception

        End Try

        Try
            PopulateRateTypes()
        Catch ex As Exception

        End Try

        Try
            PopulateSUI()
        Catch ex As Exception

        End Try

        Try
            LoadClearControls()
        Catch ex As Exception

        End Try


        ' The district name label is blanked after every population step above, so nothing they
        ' put there stays on screen.
        qlDistrictName.Text = ""

    End Sub

#Region "Setup"

    '******************************************************************************'
    '* Procedure: SetupStatusStrips
    '* Purpose:   Setup the status strips and progress bars
    '******************************************************************************'
    Private Sub SetupStatusStrips()
        ' A new manager is created on each call. tspStatus is taken from this manager's progress
        ' panel just below, so the manager must exist before tspStatus is configured.
        _SSManager = New TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, True, True, False, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.DataEntry, TELTANOREnumerations.DATA_FORM_MODE.EDIT_MODE)

        tspStatus = _SSManager.ProgressbarPanel

        ' The bar starts hidden. In Marquee style, WinForms animates it continuously and ignores
        ' Value, so Minimum, Maximum and Step have no visible effect while this style is set.
        With tspStatus
            .Visible = False
            .ForeColor = Color.LightCoral
            .Minimum = 0
            .Maximum = 100
            .Step = 1
            .MarqueeAnimationSpeed = 250
            .Style = ProgressBarStyle.Marquee
            .Value = 0
        End With

        'Set the back color of the lower status strip
        _SSManager.LowerStatusStrip.BackColor = Color.FromArgb(255, 181, 207, 248)  'muted blue
        ' Both strips get the same colour, so the upper and lower bars match.
        _SSManager.UpperStatusStrip.BackColor = Color.FromArgb(255, 181, 207, 248)  'muted blue
    End Sub

    '******************************************************************************'
    '* Procedure: SetupToolbarAndMenus
    '* Purpose:   Try to keep all the super-messy-just-has-to-get-done tasks 
    '*            associated with toolbar items and menu items in one routine.
    '******************************************************************************'
    Private Sub SetupToolbarAndMenus()
        'File
        tsmSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap
        ' Each menu item gets its icon, and its toolbar twin reuses that Image. The tooltip is the
        ' menu text followed by the shortcut display string in brackets; for example, text "Save"
        ' with display string "F2" gives "Save [F2]", and an empty display string gives "Save []".
        tsbSaveAndReturn.Image = tsmSaveAndReturn.Image : tsbSaveAndReturn.ToolTipText = tsmSaveAndReturn.Text & " [" & tsmSaveAndReturn.ShortcutKeyDisplayString & "]"

        tsmSaveAndStay.Image = TELTANORGlobal.GetTELTANORIcon("icoFLOPPY24").ToBitmap
        tsbSaveAndStay.Image = tsmSaveAndStay.Image : tsbSaveAndStay.ToolTipText = tsmSaveAndStay.Text & " [" & tsmSaveAndStay.ShortcutKeyDisplayString & "]"

        tsmClear.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
        tsbClear.Image = tsmClear.Image : tsbClear.ToolTipText = tsmClear.Text & " [" & tsmClear.ShortcutKeyDisplayString & "]"

        tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsbExit.Image = tsmExit.Image : tsbExit.ToolTipText = tsmExit.Text & " [" & tsmExit.ShortcutKeyDisplayString & "]"
        'Actions
        tsmRecalculate.Image = TELTANORGlobal.GetTELTANORIcon("icoREFRESH24").ToBitmap
        tsbRecalculate.Image = tsmRecalculate.Image : tsbRecalculate.ToolTipText = tsmRecalculate.Text & " [" & tsmRecalculate.ShortcutKeyDisplayString & "]"

        tsmAdd.Image = TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
        tsbAdd.Image = tsmAdd.Image : tsbAdd.ToolTipText = tsmAdd.Text & " [" & tsmAdd.ShortcutKeyDisplayString & "]"

        tsmClearAccounts.Image = TELTANORGlobal.GetTELTANORIcon("icoCLEARGRID24").ToBitmap
        tsbClearAccounts.Image = tsmClearAccounts.Image : tsbClearAccounts.ToolTipText = tsmClearAccounts.Text & " [" & tsmClearAccounts.ShortcutKeyDisplayString & "]"

        tsmClearSelectedTab.Image = TELTANORGlobal.GetTELTANORIcon("icoWIZARD24").ToBitmap
        tsbClearSelectedTab.Image = tsmClearSelectedTab.Image : tsbClearSelectedTab.ToolTipText = tsmClearSelectedTab.Text & " [" & tsmClearSelectedTab.ShortcutKeyDisplayString & "]"

        tsmAddAccountRow.Image = TELTANORGlobal.GetTELTANORIcon("icoADDROW24").ToBitmap
        tsbAddAccountRow.Image = tsmAddAccountRow.Image : tsbAddAccountRow.ToolTipText = tsmAddAccountRow.Text & " [" & tsmAddAccountRow.ShortcutKeyDisplayString & "]"

        tsmRemoveSelectedAccountRow.Image = TELTANORGlobal.GetTELTANORIcon("icoREMOVEROW16").ToBitmap
        tsbRemoveSelectedAccountRow.Image = tsmRemoveSelectedAccountRow.Image : tsbRemoveSelectedAccountRow.ToolTipText = tsmRemoveSelectedAccountRow.Text & " [" & tsmRemoveSelectedAccountRow.ShortcutKeyDisplayString & "]"

        tsmUpdateSelectedAccountRow.Image = TELTANORGlobal.GetTELTANORIcon("icoINSERTROW24").ToBitmap
        tsbUpdateSelectedAccountRow.Image = tsmUpdateSelectedAccountRow.Image : tsbUpdateSelectedAccountRow.ToolTipText = tsmUpdateSelectedAccountRow.Text & " [" & tsmUpdateSelectedAccountRow.ShortcutKeyDisplayString & "]"

        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.Image = tsmPrintScreen.Image : tsbPrintScreen.ToolTipText = tsmPrintScreen.Text & " [" & tsmPrintScreen.ShortcutKeyDisplayString & "]"

        tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsbGridOutput.Image = tsmGridOutput.Image : tsbGridOutput.ToolTipText = tsmGridOutput.Text & " [" & tsmGridOutput.ShortcutKeyDisplayString & "]"

        ' The stop-lookup button has no matching menu item, so its tooltip is set directly. It is
        ' hidden here and stays hidden until other code makes it visible.
        tsbStopAccountLookup.ToolTipText = "Stop Account Lookup"
        tsbStopAccountLookup.Image = TELTANORGlobal.GetTELTANORIcon("icoALARM24").ToBitmap
        tsbStopAccountLookup.Visible = False

    End Sub

    '*****************************************************************************
    '*  Procedure:   GetProgramOption
    '*  Description: get program option for whether or not to accept negative amounts
    '*****************************************************************************
    Private Sub GetProgramOption()
        ' The option is read from the current district's "WARPYH" entry first. If that has no
        ' data, it is read from district "00".
        Dim PROGOPTION As GLDSYS.PROGRAM_OPTION

        'get program options for program
        PROGOPTION = GlobalServerCalls.GetProgramOption(CurrDist, "WARPYH")

        If PROGOPTION.Data Is Nothing Then
            'get program options for "all" district
            PROGOPTION = GlobalServerCalls.GetProgramOption("00", "WARPYH")
        End If

        ' When neither lookup returns data, negative amounts are disallowed. Otherwise only the
        ' first character of Data counts: exactly "Y" allows them, and anything else, including
        ' lowercase "y" or an empty string, disallows them.
        If PROGOPTION.Data Is Nothing Then
            _AllowNegativeAmount = False
        Else
            _AllowNegativeAmount = (VB.Mid(PROGOPTION.Data, 1, 1) = "Y")
        End If

    End Sub

    '*****************************************************************************
    '*  Procedure:   GetUserSec
    '*  Description: determine if district and/or fund should be editable based on security
    '*****************************************************************************
    Private Sub GetUserSec()

        ' In add or edit mode the district combo follows the user's warrant-pay change-district
        ' right. In view or any other mode it is locked.
        If (Mode = TELTANOREnumerations.DATA_FORM_MODE.ADD_MODE) OrElse (Mode = TELTANOREnumerations.DATA_FORM_MODE.EDIT_MODE) Then
            Me.cmbDistrict.Editable = UserSecurityManager.USERSEC_WARPAY.CanChangeDistrict
        Else
            cmbDistrict.Editable = False
        End If

    End Sub

    ''' <summary>
    ''' Blanks the account-class cell of the given row. The blank is a run of spaces as long as the
    ''' district's account-class length (a length of 4 gives four spaces), passed through
    ''' qacAccount.FormatAcct for display. As a side effect it also sets qacAccount's ClipText. If
    ''' no district object is loaded, nothing changes.
    ''' </summary>
    Private Sub SetAccountQ(row As Integer)
        Dim AcctClassLen As Integer
        Dim blankAcctClass As String
        If Not CurrGLDSYSDISTObject Is Nothing Then
            AcctClassLen = CurrGLDSYSDISTObject.Value.AcctclassLen
            blankAcctClass = New String(" "c, AcctClassLen)
            qacAccount.ClipText = blankAcctClass
            qgFinancialAccounts.SetCellValue(ACCTCLASS, row, qacAccount.FormatAcct(blankAcctClass))
        End If
    End Sub
#End Region

    '*****************************************************************************
    '*  Description: Update the extended gross payment total
    '*****************************************************************************
    Private Sub UpdatePaymentTotal()
        Dim newPayment As Decimal
        Dim payment As Decimal

        ' The total is summed from the backing table's C_EXTGROSS column, not from grid cells.
        ' Decimal.TryParse sets payment to 0 when parsing fails, so DBNull, empty or non-numeric
        ' cells add nothing. For example, rows "10.50", "" and "4" give 14.50.
        For Each dr As DataRow In _FinancialAccountsTable.Rows
            Decimal.TryParse(dr.Item(C_EXTGROSS).ToString, payment)
            newPayment += payment
        Next

        qmbExtGrossTotal.ClipText = newPayment.ToString
    End Sub

    '*****************************************************************************
    '*  Procedure:   InitCurrWarrantRecord
    '*****************************************************************************
    Private Sub InitCurrWarrantRecord()
        Dim WarrantDBObject As GLDSYS.WARRANT

        ' A record is built only when none exists, so an already loaded warrant is never replaced
        ' here.
        If CurrWarrantRecord Is Nothing Then
            CurrWarrantRecord = New WarrantManager.WarrantRecord
            WarrantDBObject = New GLDSYS.WARRANT("")
            ' The record is parsed from a string of spaces sized for the server's data type, which
            ' gives a record with blank fields. The numeric fields are then zeroed explicitly, and
            ' the district and CurrFY2 are filled in.
            WarrantDBObject = WarrantDBObject.FromString(Space(GLDSYS.WARRANT.GetSize(EntryPoint._MySocketProxy.ServerDataType)), EntryPoint._MySocketProxy.ServerDataType)
            WarrantDBObject.AuditTime = 0
            WarrantDBObject.ProcessTime = 0
            WarrantDBObject.Amount = 0
            WarrantDBObject.DiNo = CurrDist
            WarrantDBObject.YrNo = CurrFY2
            CurrWarrantRecord.Value = WarrantDBObject
        End If
    End Sub

    '*****************************************************************************
    '*  Procedure:   WarrantExists
    '*  Description: determine if warrant exists
    '*  Returns:     TRUE if warrant exists, FALSE if it does not
    '*****************************************************************************
    Private Function WarrantExists(ByVal wrno As String) As Boolean
        Dim PARMS As New WarrantManager.WarrantExistsParms

        'set up parameters for call to warrant lookup
        PARMS.Di = GetSelectedListItemTagString(cmbDistrict)
        PARMS.Fy = CurrFY
        PARMS.WrNo = wrno

        'call check procedure
        Return WarrantManager.GetWarrantExists(EntryPoint._MySocketProxy, PARMS)

    End Function


    '******************************************************************************'
    '* Procedure: GetWarrants
    '* Purpose:   Search for hand warrants that match the search criteria
    '*****************************************************************************'
    Friend Function GetWarrants(ByVal Parms As WarrantManager.HANDWarrantSearchParms) As WarrantManager.WarrantRecords
        ' Declared Friend so that code outside this form can run the hand-warrant search. It is a
        ' single server call and does no filtering of its own.
        Return WarrantManager.SearchHANDWarrants(EntryPoint._MySocketProxy, Parms)
    End Function

#Region "Account Methods"
    ''' <summary>
    ''' With irow = -1 the acct argument is validated, and an empty argument returns False. Any
    ''' other irow reads the account-class cell of that grid row instead, ignoring acct. Either way
    ''' the value is normalised through qacAccount: set as formatted text, then read back as
    ''' ClipText.
    ''' </summary>
    Private Function ValidAccount(irow As Integer, Optional acct As String = "") As Boolean
        Dim parms As GlobalServerCalls.AdditionalAcctClassValidationInfo
        Dim correctErrorMsg As String = ""
        Dim errormsg As String = ""

        If irow = -1 Then
            If acct = "" Then
                Return False
            End If
        Else
            acct = VB.Format(qgFinancialAccounts.GetCellValue(ACCTCLASS, irow))
        End If
        qacAccount.FormattedText = acct
        acct = qacAccount.ClipText

        If VB.Trim(acct) = "" Then
            Return False
        End If

        ValidateAccount.v(CurrDist, CurrFY2, acct, False)

        If Not ValidateAccount.ValidAccount Then
            errormsg = ValidateAccount.ErrorMessage
            DisplayStatus("Account in Line " & (irow + 1).ToString & " is not valid:  " & errormsg)
            Return False
        End If

        ' The server check runs only after the local check passes. It uses code "HW", CurrFY and
        ' the CheckCoRecord flag.
        parms = GlobalServerCalls.GetAdditionalAcctClassValidationInfo(EntryPoint._MySocketProxy, New GlobalServerCalls.AdditionalAcctClassValidationRequestBuffer(CurrDist, CurrFY, "HW", acct, GlobalServerCalls.AdditionalAcctClassValidationRequestBuffer.CheckFlagEnum.CheckCoRecord))
        If Not parms.Success Then
            ' Line breaks in the server's message become ", " so it fits on one status line; for
            ' example, "A" CRLF "B" becomes "A, B".
            correctErrorMsg = Replace(VB.Trim(parms.ErrorMessage), vbCrLf, ", ", 1, -1, CompareMethod.Binary)
            DisplayStatus("Account in Line " & (irow + 1).ToString & " is not valid:  " & correctErrorMsg)
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns Nothing when the account cell is empty or normalises to blanks, so callers can skip
    ''' unused rows. Otherwise it builds an account whose payment comes from the RATE column.
    ''' </summary>
    Private Function GetAccount(ByVal irow As Integer) As WarrantManager.AddHandWarrantAccount
        Dim acctClass As String = VB.Format(qgFinancialAccounts.GetCellValue(ACCTCLASS, irow))
        If acctClass = "" Then
            Return Nothing
        End If

        qacAccount.FormattedText = acctClass
        acctClass = qacAccount.ClipText

        If VB.Trim(acctClass) = "" Then
            Return Nothing
        End If

        Dim acct As New WarrantManager.AddHandWarrantAccount
        acct.AcctClass = acctClass
        Dim pay As Decimal
        ' "$" is stripped before parsing with the current culture. For example, "$1,250.00"
        ' becomes 1250.00 and is stored as the string "1250.00". An unparsable value leaves pay at
        ' 0, stored as "0".
        Decimal.TryParse(Replace(VB.Format(qgFinancialAccounts.GetCellValue(qgFinancialAccounts.Columns.Item(RATE).Index, irow)), "$", ""), pay)
        acct.Payment = pay.ToString
        Return acct
    End Function

    Private Sub AddAccountRow()
        ' The toolbar command is routed to the add button of the current tab, and other tabs do
        ' nothing. Exceptions raised by the click handler are reported.
        Select Case currTab
            Case PrimaryTabs.Payroll
                Try
                    btnAddEntry.PerformClick()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try
            Case PrimaryTabs.VoluntaryDeductions
                Try
                    btnAddEntryVD.PerformClick()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try
            Case Else
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Follows the same routing as AddAccountRow, but sends the command to the remove button of the
    ''' current tab.
    ''' </summary>
    Private Sub RemoveSelectedAccountRow()
        Select Case currTab
            Case PrimaryTabs.Payroll
                Try
                    btnRemoveEntry.PerformClick()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try
            Case PrimaryTabs.VoluntaryDeductions
                Try
                    btnRemoveEntryVD.PerformClick()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try
            Case Else
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Follows the same routing again, for the update-selected-row button of the current tab.
    ''' </summary>
    Private Sub UpdateSelectedAccountRow()
        Select Case currTab
            Case PrimaryTabs.Payroll
                Try
                    btnUpdateSelectedRow.PerformClick()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try
            Case PrimaryTabs.VoluntaryDeductions
                Try
                    btnUpdateSelectedRowVD.PerformClick()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try
            Case Else
                Exit Sub
        End Select
    End Sub
#End Region

    Private Sub RenumberLines()
        Try
            With qgFinancialAccounts
                For i As Integer = 0 To .Rows.Count - 1
                    ' Only the first 24 rows get header numbers "1" to "24"; every later row gets
                    ' a blank header. For example, 26 rows end with headers "24", "", "". Any
                    ' exception is discarded.
                    If i < 24 Then
                        .Rows(i).HeaderCell.Value = (i + 1).ToString
                    Else
                        .Rows(i).HeaderCell.Value = ""
                    End If
                Next
            End With
        Catch ex As Exception
        End Try
    End Sub

#Region "Button-ish methods"
    Private Sub SaveAndReturn()
        Try
            ' The form closes only when SaveData returns True. An exception leaves it open and
            ' is reported.
            If SaveData() Then
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike SaveAndReturn, the result of SaveData is ignored, so the form stays open whether the
    ''' save succeeds or not.
    ''' </summary>
    Private Sub SaveAndStay()
        Try
            SaveData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region


    Private Sub AddWarrant()
        Dim sMessage As String = ""
        ' The buffer is submitted with CalculateOnly set to False. _AddSucceeded keeps the outcome
        ' for code that checks it after this call.
        _WARPYHUpdate.CalculateOnly = False
        If WarrantManager.GetWARPYHUpdate(EntryPoint._MySocketProxy, _WARPYHUpdate) Then
            _AddSucceeded = True
            ' The warrant number in the message is read from _WARPYHUpdate's WarrantRec after the
            ' server call.
            sMessage = "Warrant " & _WARPYHUpdate.WarrantRec.Value.No & " added successfuly"
            DisplayStatus(sMessage)
            MessageBox.Show(sMessage, "Add PAY Hand Warrant Succeeded", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            _AddSucceeded = False
            ' On failure the message comes from WarrantManager's shared
            ' _GetWARPYHUpdateResultErrorMsg. It is shown both in the status strip and in a
            ' message box.
            sMessage = WarrantManager._GetWARPYHUpdateResultErrorMsg
            DisplayStatus(sMessage)
            MessageBox.Show(sMessage, "Add PAY Hand Warrant Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Maps each column name constant to its current integer position in the grid. The cell reads
    ''' and writes in this form index by these fields, so this must run after the grid's columns
    ''' exist and before any of those reads or writes. It must run again if the columns are
    ''' reordered.
    ''' </summary>
    Private Sub AssignColumnIndices()
        With qgFinancialAccounts
            ACCTCLASS = .Columns.Item(C_ACCTCLASS).Index
            RATE = .Columns.Item(C_RATE).Index
            RT = .Columns.Item(C_RT).Index
            UNITS = .Columns.Item(C_UNITS).Index
            EXTGROSS = .Columns.Item(C_EXTGROSS).Index
            PTY = .Columns.Item(C_PTY).Index
            STDED = .Columns.Item(C_STDED).Index
            SUI = .Columns.Item(C_SUI).Index
            PSCH = .Columns.Item(C_PSCH).Index
            RETBASE = .Columns.Item(C_RETBASE).Index
            AC = .Columns.Item(C_AC).Index
            PC = .Columns.Item(C_PC).Index
            CC = .Columns.Item(C_CC).Index
            RPTYR = .Columns.Item(C_RPTYR).Index
            RPTMO = .Columns.Item(C_RPTMO).Index
            SVCBEGIN = .Columns.Item(C_SVCBEGIN).Index
            SVCEND = .Columns.Item(C_SVCEND).Index
            WSCH = .Columns.Item(C_WSCH).Index
            TWIN = .Columns.Item(C_TWIN).Index
        End With
    End Sub

    Private Sub LoadClearControls()
        ' Each call replaces all five collections with new empty ones, so calling it again does
        ' not duplicate controls. Controls are kept in the order they are added.
        _ClearControlsHeader = New Collection

        _ClearControlsRetirementInfo = New Collection

        _ClearControlsFinancialAccounts = New Collection

        _ClearControlsVD = New Collection

        _ClearControlsPayAmounts = New Collection


        ' Add text and numeric entry boxes into collections that will be cleared 
        ' when the form is reset

        'Header fields
        With _ClearControlsHeader
            .Add(txtWarrantNo)
            .Add(mskSSN)
            .Add(txtReason)
            .Add(qdpDatePaid)
            .Add(qdpPeriodEnd)
            .Add(cboPayLocation)
            .Add(txtEffYr)
            .Add(txtEffQtr)
        End With


        'Retirementnfo fields
        With _ClearControlsRetirementInfo
            ' The retirement group mixes check boxes, text boxes and date pickers, so the clearing
            ' logic has to handle each control type found in a collection.
            .Add(qchkCalculateRetirement)
            .Add(qchkCreateRetirementRecords)
            .Add(txtDefaultReportingYear)
            .Add(qtbPERSServicePeriod)
            .Add(txtDefaultReportingMonth)
            .Add(qdpSTRSServicePeriodEnd)
            .Add(qdpSTRSServicePeriodBegin)
        End With

        'Financial fields
        With _ClearControlsFinancialAccounts
            .Add(qacFinancialAccounts)
            .Add(qmbRate)
            .Add(qmbUnits)
            .Add(qmbRetBase)
            .Add(qcbPayType)
            .Add(qcbRT)
            .Add(qcbStDed)
            .Add(qcbSUI)
            .Add(qcbPSch)
            .Add(qtbAC)
            .Add(qtbPC)
            .Add(qtbCC)
            .Add(qtbRptYr)
            .Add(qtbRptMo)
            .Add(qtbSvcBegin)
            .Add(qtbSvcEnd)
            .Add(qtbWSch)
            .Add(qtbTwin)
        End With

        ' Voluntary deduction entry controls get a separate group so they can be cleared apart
        ' from the payroll account entry controls.
        With _ClearControlsVD
            .Add(qmbER1)
            .Add(qmbEE1)
            .Add(qcbSubjVD)
            .Add(qcbVolDed)
        End With

        'paymentamounts
        With _ClearControlsPayAmounts
            .Add(qmbAdvanceEICNet)
            .Add(qmbCARAllowanceOther)
            .Add(qmbCountyTaxNet)
            .Add(qmbDeferredCompOther)
            .Add(qmbEmplrPaidMEDIOther)
            .Add(qmbEmplrPaidOASDIOther)
            .Add(qmbEmplrPaidPERSOther)
            .Add(qmbEmplrPaidSTRSOther)
            .Add(qmbFederalTaxNet)
            .Add(qmbImputedGross)
            .Add(qmbMEDIGross)
            .Add(qmbMedicareNet)
            .Add(qmbOASDIGross)
            .Add(qmbOASDINet)
            .Add(qmbPERSGross)
            .Add(qmbPERSNet)
            .Add(qmbPERSTSGross)
            .Add(qmbRFU1Other)
            .Add(qmbRFU2Other)
            .Add(qmbRFU3Other)
            .Add(qmbSDIGross)
            .Add(qmbSDINet)
            .Add(qmbStateTaxNet)
            .Add(qmbSTRSGross)
            .Add(qmbSTRSNet)
            .Add(qmbSTRSTSGross)
            .Add(qmbSurviveBenNet)
            .Add(qmbUSER1Other)
            .Add(qmbUSER2Other)
            .Add(qmbUSER3Other)
            .Add(qmbUSER4Other)
            .Add(qmbUSER5Other)
            ' The two tax combos sit in the payment-amounts group, so they are cleared whenever
            ' the amount boxes are cleared.
            .Add(qcbTaxAnnFactor)
            .Add(qcbTaxCalcType)
        End With
    End Sub

End Class
