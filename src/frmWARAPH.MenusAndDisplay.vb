' Menu, toolbar and display logic for a form that shows one warrant record with its vendor,
' district and account detail lines, and that deletes or refreshes that warrant through
' WarrantManager server calls. Every toolbar button and menu item goes through one click handler,
' which picks an action from the control name after its three-character prefix, so a button and
' its menu twin run the same code. The shared state is CurrWarrantRecord together with CurrDist,
' CurrFY and Mode: the DisplayData overloads set the record and mode, then rebuild every field
' from them. Enabling or disabling a toolbar button is mirrored onto the menu item with the same
' suffix.
Option Explicit On

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.DB
Imports TELTANORSystem.Databases
Imports TELTANORSystem.TELTANORNetDatabases.WarrantManager
Imports TELTANORSystem.ConstantsAndStructures


Partial Public Class frmWARAPH
    Inherits System.Windows.Forms.Form
    Implements IDataForm


    ' Sets up toolbar and menu item images and tooltips
    Private Sub SetupToolbarAndMenus()
        tsmSaveAndReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoRETURN24").ToBitmap()
        tsbSaveAndReturn.Image = tsmSaveAndReturn.Image
        tsbSaveAndReturn.ToolTipText = tsmSaveAndReturn.Text & " [" & tsmSaveAndReturn.ShortcutKeyDisplayString & "]"

        tsmSaveAndStay.Image = TELTANORGlobal.GetTELTANORIcon("icoFLOPPY24").ToBitmap()
        tsbSaveAndStay.Image = tsmSaveAndStay.Image
        tsbSaveAndStay.ToolTipText = tsmSaveAndStay.Text & " [" & tsmSaveAndStay.ShortcutKeyDisplayString & "]"

        tsmClear.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap()
        tsbClear.Image = tsmClear.Image
        tsbClear.ToolTipText = tsmClear.Text & " [" & tsmClear.ShortcutKeyDisplayString & "]"

        tsmExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
        tsbExit.Image = tsmExit.Image
        tsbExit.ToolTipText = tsmExit.Text & " [" & tsmExit.ShortcutKeyDisplayString & "]"

        tsmDeleteWarrant.Image = TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap()
        tsbDeleteWarrant.Image = tsmDeleteWarrant.Image
        tsbDeleteWarrant.ToolTipText = tsmDeleteWarrant.Text & " [" & tsmDeleteWarrant.ShortcutKeyDisplayString & "]"

        tsmAdd.Image = TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap()
        tsbAdd.Image = tsmAdd.Image
        tsbAdd.ToolTipText = tsmAdd.Text & " [" & tsmAdd.ShortcutKeyDisplayString & "]"

        tsmClearAccounts.Image = TELTANORGlobal.GetTELTANORIcon("icoWIZARD24").ToBitmap()
        tsbClearAccounts.Image = tsmClearAccounts.Image
        tsbClearAccounts.ToolTipText = tsmClearAccounts.Text & " [" & tsmClearAccounts.ShortcutKeyDisplayString & "]"

        tsmRemoveSelectedAccountRow.Image = TELTANORGlobal.GetTELTANORIcon("icoREMOVEROW16").ToBitmap()
        tsbRemoveSelectedAccountRow.Image = tsmRemoveSelectedAccountRow.Image
        tsbRemoveSelectedAccountRow.ToolTipText = tsmRemoveSelectedAccountRow.Text & " [" & tsmRemoveSelectedAccountRow.ShortcutKeyDisplayString & "]"

        tsmAddAccountRow.Image = TELTANORGlobal.GetTELTANORIcon("icoADDROW24").ToBitmap()
        tsbAddAccountRow.Image = tsmAddAccountRow.Image
        tsbAddAccountRow.ToolTipText = tsmAddAccountRow.Text & " [" & tsmAddAccountRow.ShortcutKeyDisplayString & "]"

        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        tsbPrintScreen.Image = tsmPrintScreen.Image
        tsbPrintScreen.ToolTipText = tsmPrintScreen.Text & " [" & tsmPrintScreen.ShortcutKeyDisplayString & "]"

        tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap()
        tsbGridOutput.Image = tsmGridOutput.Image
        tsbGridOutput.ToolTipText = tsmGridOutput.Text & " [" & tsmGridOutput.ShortcutKeyDisplayString & "]"
    End Sub

    Private Sub GetProgramOption()

        ' The option is looked up first for the user's district and then, if that has no data,
        ' under district "00". If both lookups return no data, negative amounts are off. Otherwise
        ' only the first character counts: Data "YN" gives True, and "N" or " Y" gives False.
        Dim po As GLDSYS.PROGRAM_OPTION = GlobalServerCalls.GetProgramOption(TELTANORClass.UserDiNo, "WARAPH")

        If po.Data Is Nothing Then
            po = GlobalServerCalls.GetProgramOption("00", "WARAPH")
        End If

        If po.Data Is Nothing Then
            _AllowNegativeAmount = False
        Else
            _AllowNegativeAmount = (Mid$(po.Data, 1, 1) = "Y")
        End If

    End Sub

    Private Sub GetUserSec()
        ' The district combo is editable only in Maintenance mode, and only if the user's security
        ' allows district changes; in every other mode it is read-only whatever the security
        ' setting.
        If Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.Maintenance Then
            cmbDistrict.Editable = UserSecurityManager.USERSEC_WARAPH.CanChangeDistrict
        Else
            cmbDistrict.Editable = False
        End If
    End Sub

    Private Sub CentralMenuClickHandler(ByVal sender As Object, ByVal e As EventArgs) Handles tsmPrintScreen.Click, _
    tsmExit.Click, tsbPrintScreen.Click, tsbExit.Click, tsmShowStatus.Click, tsmGridOutput.Click, tsbGridOutput.Click, tsmDeleteWarrant.Click, _
    tsbDeleteWarrant.Click, _
    tsbAdd.Click, tsmAdd.Click, tsbSaveAndStay.Click, tsbSaveAndReturn.Click, tsmSaveAndReturn.Click, tsmSaveAndStay.Click, _
    tsbClear.Click, tsmClear.Click, tsbAddAccountRow.Click, tsmAddAccountRow.Click, tsbRemoveSelectedAccountRow.Click, tsmRemoveSelectedAccountRow.Click, _
    tsbClearAccounts.Click, tsmClearAccounts.Click, tsmRefresh.Click

        ' Every item listed in Handles above routes here, so adding a new command means adding its
        ' button or menu item to that list and a matching Case below.
        HandleMenuItemClick(sender, e)
    End Sub

    Private Sub HandleMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
        If sender Is Nothing Then Return

        Dim m As ToolStripItem = TryCast(sender, ToolStripItem)
        If m Is Nothing Then Return
        Me.Cursor = Cursors.WaitCursor

        ' Dropping the three-character prefix maps both twins to one case, so "tsbSaveAndStay" and
        ' "tsmSaveAndStay" both become "SaveAndStay". A name whose suffix has no Case does nothing
        ' except flash the wait cursor.
        Select Case Mid$(m.Name, 4)

            Case "Exit" : Me.Close()

            Case "DeleteWarrant" : DeleteWarrant()

            Case "Add"

                txtWarrantNo.Clear()
                ' Add starts a new entry by clearing the warrant number and switching to
                ' Maintenance mode, which also changes district editability and how DisplayData
                ' lays out fields.
                Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.Maintenance
                txtWarrantNo.Enabled = False
                txtWarrantNo.Enabled = True
                txtWarrantNo.Focus()

            Case "SaveAndReturn"
                ' The menu strip and toolbar stay disabled for the whole save, so no other command
                ' can be clicked until it returns; the toolbar change also disables the matching
                ' menu items through CentralEnabledChangedHandler.
                msMain.Enabled = False
                tsMain.Enabled = False
                Me.SaveAndReturn()
                msMain.Enabled = True
                tsMain.Enabled = True

            Case "SaveAndStay"
                msMain.Enabled = False
                tsMain.Enabled = False
                Me.SaveAndStay()
                msMain.Enabled = True
                tsMain.Enabled = True

            Case "Clear" : Me.ClearForm()

            Case "ClearAccounts" : Me.ClearAccounts()

            Case "RemoveSelectedAccountRow"
                RemoveSelectedAccountRow()

            Case "AddAccountRow"
                AddAccountRow()

            Case "PrintScreen"
                PrintForm(Me)

            Case "GridOutput"
                Me.grdDetails.OutputGrid()

            Case "ShowStatus" : TELTANORGlobal.ShowStatus("Client server activity")

            Case "Refresh"
                RefreshData()

        End Select

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub RefreshData()

        ' Refresh needs a loaded record with a numeric warrant number. Without one it returns
        ' silently, with no message.
        If Me.CurrWarrantRecord Is Nothing OrElse Not IsNumeric(Me.CurrWarrantRecord.Value.No) Then Return

        Dim sp As New WarrantManager.HANDWarrantSearchParms

        Dim warrantNo As String = CurrWarrantRecord.Value.No

        Try


            ' The search asks for exactly one warrant: type "APY", status "A", the form's district
            ' and two-character fiscal year, and a warrant range whose start and end are both the
            ' current number. ZERO_DATE is passed for both date bounds.
            sp.WarrantType = "APY"
            sp.Dist = modGlobal.GetSelectedListItemTagString(cmbDistrict)
            sp.FY = Me.CurrFY2
            sp.WarrantFrom = warrantNo
            sp.WarrantTo = warrantNo
            sp.DateFrom = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
            sp.DateTo = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
            sp.Status = "A"

            ' The parameters set on sp are copied field by field into the constructor, and only
            ' this constructed object is passed to GetWarrants.
            Dim newSP As New WarrantManager.HANDWarrantSearchParms(sp.WarrantType, sp.Dist, sp.FY, sp.WarrantFrom, sp.WarrantTo, sp.DateFrom, sp.DateTo, sp.Status)

            Dim wRecs As WarrantManager.WarrantRecords = GetWarrants(newSP)

            ' Only the first returned warrant is used, and it must have a warrant number. If the
            ' search finds nothing or throws, CurrWarrantRecord keeps its old value and the user
            ' only gets a message box.
            If wRecs IsNot Nothing AndAlso wRecs.Warrants IsNot Nothing AndAlso wRecs.Warrants.Length > 0 AndAlso wRecs.Warrants(0).Value.No IsNot Nothing Then
                CurrWarrantRecord = wRecs.Warrants(0)
                DisplayData()
            Else
                MessageBox.Show("Could not retrieve warrant #" & warrantNo, "Refresh Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show("Could not refresh warrant #" & warrantNo & ": " & ex.Message, "Refresh Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub DeleteWarrant()

        Dim dhwp As New WarrantManager.DeleteHandWarrantParms

        If CurrWarrantRecord Is Nothing Then Exit Sub

        ' The delete uses the four-character fiscal year and CurrDist, not values read back from
        ' the warrant record.
        dhwp.Year4 = Me.CurrFY
        dhwp.DiNo = Me.CurrDist
        dhwp.WarrantNo = CurrWarrantRecord.Value.No

        Dim resp As WarrantManager.DeleteWarrantResponse = WarrantManager.DeleteWarrant(_MySocketProxy, dhwp)
        ' The server response is shown in the status strip whether or not the delete succeeded.
        DisplayStatus(resp.ToString())

        If resp.IsOK Then
            ' After a successful delete the record is dropped and the form returns to Maintenance
            ' mode, but the fields on screen are not cleared here.
            CurrWarrantRecord = Nothing
            Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.Maintenance

            Try
                ' The main form's search results are told which warrant was removed. Any exception
                ' from that call is discarded, so a failure there does not undo or report the
                ' delete.
                _mainForm.UpdateSearchHandWarrantResultsDeleted(dhwp.WarrantNo)
            Catch te As Exception

            End Try

        End If

    End Sub

    Private Sub CentralEnabledChangedHandler(ByVal sender As Object, ByVal e As EventArgs) Handles tsbPrintScreen.EnabledChanged, _
    tsbExit.EnabledChanged, tsbGridOutput.EnabledChanged, tsbDeleteWarrant.EnabledChanged, _
    tsbAdd.EnabledChanged, tsbSaveAndReturn.EnabledChanged, tsbSaveAndStay.EnabledChanged, _
    tsbClear.EnabledChanged, tsbClearAccounts.EnabledChanged, tsbRemoveSelectedAccountRow.EnabledChanged

        If sender Is Nothing Then Return

        Dim tsb As ToolStripButton = DirectCast(sender, ToolStripButton)

        ' The matching menu item name comes from the button name: "tsbClear" becomes "tsmClear".
        Dim menuName As String = "tsm" & tsb.Name.Substring(3)
        Dim m As ToolStripMenuItem = Nothing

        For i As Integer = 0 To msMain.Items.Count - 1

            Try
                ' Each top-level menu's drop-down is searched by name. A top-level entry that is
                ' not a ToolStripMenuItem, or a match that is not one, throws on the cast and is
                ' skipped. If the same name exists under several menus, each one is updated.
                m = CType(CType(msMain.Items(i), ToolStripMenuItem).DropDownItems(menuName), ToolStripMenuItem)

            Catch ex As Exception
                Continue For
            End Try

            If m IsNot Nothing Then m.Enabled = tsb.Enabled
        Next


    End Sub

    Public ReadOnly Property SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager

#Region "Properties"
    ' Current warrant record
    Public Property CurrWarrantRecord As WarrantManager.WarrantRecord
    ' Current APY accounts records
    Public Property CurrAPYAccountsRecords As WarrantManager.APYAccountsRecords
    ' The form that called the router
    Public Property CurrCaller() As Object
    ' Current District
    Public Property CurrDist() As String

    ' Current Fiscal Year (4-character year)
    Public Property CurrFY() As String

    ' Current Fiscal Year (2-character year)
    Public ReadOnly Property CurrFY2() As String
        Get
            ' This takes the third and fourth characters of CurrFY, so a four-character year
            ' "abcd" gives "cd". It is used for warrant searches, while CurrFY itself is used for
            ' deletes and detail lookups.
            Return Mid$(Me.CurrFY, 3, 2)
        End Get
    End Property

    ' Current GLDSYS District record
    Public Property CurrGLDSYSDISTObject As GlobalServerCalls.GLDSYSDistrict
        Get
            Return _currGLDSYSDistObject
        End Get
        Private Set(ByVal value As GlobalServerCalls.GLDSYSDistrict)
            ' A non-null district record configures both grdDetails and qacAccount with that
            ' district's account format. The account column header is set to Courier New 9pt,
            ' left-aligned, with the district's account title as its text. Setting Nothing only
            ' clears the field and leaves the grid as it was. DisplayData sets this before filling
            ' rows, because the rows are formatted through qacAccount.
            _currGLDSYSDistObject = value
            If value IsNot Nothing Then
                grdDetails.GlobalGLDSYSDistrict = value.Value
                modGlobal.SetUpAccountClass(qacAccount, value.Value, True)
                grdDetails.Columns(ACCTNUM).HeaderCell.Style.Font = New Font("Courier New", 9.0F, FontStyle.Regular)
                grdDetails.Columns(ACCTNUM).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                grdDetails.Columns(ACCTNUM).HeaderText = value.Value.AcctTitle
            End If
        End Set
    End Property

    ' Current D_WARRANT_ADDR record
    Public Property CurrDWarrantAddressRecord() As WarrantManager.D_WARRANT_ADDRRecord


#End Region

#Region "IDataForm interface"


    ' The form that called the router
    Private WithEvents _currCallingForm As Windows.Forms.Form

    ''' <summary>
    ''' The backing field is declared WithEvents, so handlers can subscribe to the calling form's
    ''' events. Only code inside this class can set it.
    ''' </summary>
    Public Property CurrCallingForm() As Windows.Forms.Form
        Get
            Return _currCallingForm
        End Get
        Private Set(ByVal value As Windows.Forms.Form)
            _currCallingForm = value
        End Set
    End Property

    Public Sub ClearDirtyFlag() Implements IDataForm.ClearDirtyFlag
        IsDirty = False
    End Sub

    Public Sub ClearForm() Implements IDataForm.ClearForm
        ' ClearForm resets the text boxes, the detail grid, the paid date, the vendor display and
        ' the status message. It does not reset CurrWarrantRecord or Mode.
        txtAmount.Clear()
        txtEnteredDate.Clear()
        txtDistrict.Clear()
        txtName.Clear()
        txtStatus.Clear()
        txtVendorNo.Clear()
        txtWarrantNo.Clear()
        txtTotalPayment.Clear()
        txtActionDesc.Clear()
        txtActionDate.Clear()

        grdDetails.Rows.Clear()
        qdpDatePaid.ClearDate()
        UcVendorDisplay1.VendorNumber = ""

        Me.DisplayStatus(vbNullString)
    End Sub


    Public Sub CloseForm() Implements IDataForm.CloseForm
        Me.Close()
    End Sub

    Public Sub CloseForm(ByVal caller As Object) Implements IDataForm.CloseForm
        Me.CloseForm()
    End Sub

    Public ReadOnly Property CurrDataObject() As Object
        Get
            Return Me.CurrWarrantRecord
        End Get
    End Property

    Public Function DeleteData() As Boolean Implements IDataForm.DeleteData

    End Function

    Public Function DeleteData(ByVal data As Object) As Boolean Implements IDataForm.DeleteData

    End Function

    Public Sub DisplayData() Implements IDataForm.DisplayData

        ' The form is cleared and the mode applied before the null check, so calling this with no
        ' record leaves an empty form in the current mode.
        ClearForm()
        SetApplicableMode()

        If Me.CurrWarrantRecord Is Nothing Then Exit Sub

        ' Check if district name information needs to be updated
        frmWait.WaitMessage = "Retrieving district information..."
        ' Failures to show the wait form are ignored, so the data loads even if the wait form
        ' cannot be shown.
        Try
            If Not frmWait.Visible Then
                frmWait.Show()
            End If
        Catch ex As Exception
            ' Nothing
        End Try

        ' The district code is passed to GetFixedLengthString with length 3 and '0' as the fill
        ' character, together with the full year from CurrFY.
        CurrGLDSYSDISTObject = modGlobal.GetGLDSYSDistrictObject(TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(Me.CurrDist, 3, "0"c, False), modGlobal.getFullYear(Me.CurrFY))

        frmWait.WaitMessage = "Retrieving warrant address information..."
        CurrDWarrantAddressRecord = WarrantManager.GetD_WARRANT_ADDR(_MySocketProxy, New WarrantManager.D_WARRANT_ADDRESSSearchParms(Me.CurrDist, Me.CurrFY, CurrWarrantRecord.Value.No))


        ' Check if account information needs to be updated
        If IsNumeric(Me.CurrWarrantRecord.Value.No) Then

            frmWait.WaitMessage = "Retrieving APY accounts information..."
            ' Account lines are fetched only for numeric warrant numbers. A non-numeric number
            ' leaves CurrAPYAccountsRecords as Nothing, and the grid stays empty.
            CurrAPYAccountsRecords = WarrantManager.GetAPYAccounts(_MySocketProxy, New WarrantManager.APYAccountsSearchParms(Me.CurrDist, Me.CurrFY, CurrWarrantRecord.Value.No))


        Else
            CurrAPYAccountsRecords = Nothing
        End If

        ' In Maintenance mode the record serves as a template for a new entry. The warrant number,
        ' entered date and action date are blanked and the status reads "New". The record's
        ' description is kept unless its status is "D".
        If Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.Maintenance Then

            txtWarrantNo.Clear()

            qdpDatePaid.Value = CurrWarrantRecord.Value.DatePaid
            txtEnteredDate.Clear()
            txtActionDate.Clear()

            txtStatus.Text = "New"

            If CurrWarrantRecord.Value.Status = "D" Then
                ' Declined
                txtActionDesc.Clear()
            Else
                ' Rejected/Not Yet Posted
                txtActionDesc.Text = Trim(CurrWarrantRecord.Value.Desc)
            End If

        Else

            txtWarrantNo.Text = CurrWarrantRecord.Value.No
            qdpDatePaid.Value = CurrWarrantRecord.Value.DatePaid
            txtEnteredDate.Text = modGlobal.GetDateInStandardTELTANORFomat(CurrWarrantRecord.Value.DatePaid)
            txtActionDate.Text = modGlobal.GetDateInStandardTELTANORFomat(CurrWarrantRecord.Value.AuditDate)

            ' In any other mode the stored warrant number and dates are shown, and the status code
            ' is turned into a description by ucHandWarrantSearch.
            txtStatus.Text = ucHandWarrantSearch.GetStatusDescFromCode(CurrWarrantRecord.Value.Status)

            txtActionDesc.Text = Trim(CurrWarrantRecord.Value.Desc)

        End If

        ' The vendor field reads "vendor/address". With no address record, vendor "12345" shows as
        ' "12345/00", and the vendor display uses address "00".
        Dim vn As String = Me.CurrWarrantRecord.Value.VeNo
        Dim vnAddr As String = "00"


        If Not CurrDWarrantAddressRecord Is Nothing Then
            vn = vn & "/" & CurrDWarrantAddressRecord.Value.VeAddrNo
            vnAddr = CurrDWarrantAddressRecord.Value.VeAddrNo
        Else
            vn = vn & "/00"
        End If

        txtVendorNo.Text = vn


        txtName.Text = Trim(CurrWarrantRecord.Value.Name)
        Me.txtAddress.Text = getVendorAddressFromDwarrantAddress()

        Me.UcVendorDisplay1.VendorNumber = CurrWarrantRecord.Value.VeNo
        Me.UcVendorDisplay1.VendorAddress = vnAddr

        ' The district field shows the record's district number, a hyphen, and the trimmed
        ' district name, or "<Name not available>" if no district record was found.
        vn = Me.CurrWarrantRecord.Value.DiNo

        If Not Me.CurrGLDSYSDISTObject Is Nothing Then
            vn = vn & "-" & Trim(CurrGLDSYSDISTObject.Value.Name)
        Else
            vn = vn & "-" & "<Name not available>"
        End If

        txtDistrict.Text = vn

        txtFY.Text = modGlobal.getFullYear(CurrFY)

        ' With "#,##0.00", an amount of 1234.5 shows as "$1,234.50".
        txtAmount.Text = "$" & FormatNumericString(CurrWarrantRecord.Value.Amount, "#,##0.00")

        Me.Text = "Delete PAY Warrants " & "(Warrant #" & txtWarrantNo.Text & ")"

        ' Close pending wait form
        Try
            ' The wait form is closed before the combo and flag lists are loaded, so those later
            ' steps run without it.
            frmWait.Close()
        Catch ex As Exception
            ' Nothing
        End Try

        Dim i As Integer

        ' The flag lists and the district dropdown must be filled before rows are written, so
        ' stored flag values match combo items. Any error in this block is swallowed, and the grid
        ' is filled anyway.
        Try
            PopulateLiabilityFlags()
            Me.Populate1099Flags()
            Me.PopulateUseTaxFlags()

            Dim q As TELTANORComboBox = Me.cmbDistrict
            LoadDistrictDropdown(q, True, False, "  ")
            Me.cmbDistrict = q

            Me.qlDistrictName.Text = GetDistrictName(Me.CurrDist)
        Catch ex As Exception

        End Try


        If CurrAPYAccountsRecords IsNot Nothing AndAlso CurrAPYAccountsRecords.APYAccounts IsNot Nothing AndAlso CurrAPYAccountsRecords.APYAccounts.Length >= 1 Then

            ' qacAccount is used here only to format each stored account class. Lookups are
            ' switched off first and are not switched back on in this method.
            qacAccount.AllowLookUp = False

            i = 0
            grdDetails.Rows.Clear()
            ' All rows are created up front and renumbered, then row i is filled from the i-th
            ' account record in order. Each payment shows as "$ " plus the formatted amount, and
            ' the invoice number goes in the description column.
            grdDetails.AddRow(CurrAPYAccountsRecords.APYAccounts.Length)
            RenumberLines()
            For Each ar As WarrantManager.APYAccountsRecord In CurrAPYAccountsRecords.APYAccounts

                qacAccount.ClipText = ar.Value.Acctclass
                grdDetails.SetCellValue(grdDetails.Columns(ACCTNUM).Index, i, qacAccount.FormatAcct(ar.Value.Acctclass))


                vn = "$ " & modGlobal.FormatNumericString(ar.Value.Amount, "#,##0.00")
                grdDetails.SetCellValue(grdDetails.Columns(PAYMENT).Index, i, vn)
                grdDetails.SetCellValue(grdDetails.Columns(DESCRIPTION).Index, i, ar.Value.InvNo)

                grdDetails.SetCellValue(grdDetails.Columns(LIABFLAG).Index, i, ar.Value.LiabFlag)
                grdDetails.SetCellValue(grdDetails.Columns(UTFLAG).Index, i, ar.Value.UtFlag)
                grdDetails.SetCellValue(grdDetails.Columns(TEN99FLAG).Index, i, ar.Value.Aa1099Flag)

                grdDetails.EndEdit()

                Application.DoEvents()

                i += 1
            Next

            Application.DoEvents()
            ' The payment total is recalculated once, after every row has been written.
            Me.UpdatePaymentTotal()

            Application.DoEvents()

        End If

    End Sub


    Public Sub DisplayData(ByVal data As Object) Implements IDataForm.DisplayData
        ' This overload always puts the form in Query mode. Passing Nothing keeps the current
        ' record, while passing an object that is not a WarrantRecord sets the record to Nothing
        ' through TryCast.
        Mode = TELTANOREnumerations.DATA_FORM_MODE.Query
        If Not data Is Nothing Then CurrWarrantRecord = TryCast(data, WarrantManager.WarrantRecord)

        DisplayData()
    End Sub

    Public Sub DisplayData(ByVal data As Object, ByVal mode As TELTANOREnumerations.DATA_FORM_MODE) Implements IDataForm.DisplayData
        ' Same as the overload above, except the caller picks the mode, which decides the
        ' Maintenance or query layout in DisplayData.
        Me.Mode = mode
        If Not data Is Nothing Then CurrWarrantRecord = TryCast(data, WarrantManager.WarrantRecord)

        DisplayData()
    End Sub

#End Region

#Region "Private Methods"

    Private Sub PopulateDistricts()

        Dim q As TELTANORComboBox = Me.cmbDistrict

        ' This loads the dropdown with the same arguments DisplayData uses.
        LoadDistrictDropdown(q, True, False, "  ")

        Me.cmbDistrict = q

    End Sub

    Private Sub PopulateLiabilityFlags()

        ' The column must be a DataGridViewComboBoxColumn, or DirectCast throws. The list is
        ' rebuilt each time, so repeated calls do not add duplicate items.
        Dim c As DataGridViewComboBoxColumn = DirectCast(grdDetails.Columns(LIABFLAG), DataGridViewComboBoxColumn)

        Try
            c.Items.Clear()
        Catch ex As Exception

        End Try

        ' The list always starts with a single space, then "N" and "Y", so a blank liability flag
        ' is a valid choice.
        c.Items.Add(Space$(1))

        For Each flag As Char In {"N"c, "Y"c}
            If flag > " "c Then
                c.Items.Add(flag.ToString)
            End If
        Next

        If Not c.Items.Contains("N") Then
            c.Items.Add("N")
        End If

        If Not c.Items.Contains("Y") Then
            c.Items.Add("Y")
        End If

    End Sub


    Private Sub Populate1099Flags()

        Dim c As DataGridViewComboBoxColumn = DirectCast(grdDetails.Columns(TEN99FLAG), DataGridViewComboBoxColumn)

        Try
            c.Items.Clear()
        Catch ex As Exception

        End Try

        c.Items.Add(Space$(1))

        ' The 1099 choices come from the vendor display. Each non-blank character becomes one item
        ' after the leading space, and "N" and "Y" are added if missing. For example, "A B" gives
        ' a space, "A", "B", "N" and "Y".
        For Each flag As Char In UcVendorDisplay1.The1099stuff.ToCharArray()
            If flag > " "c Then
                c.Items.Add(flag.ToString)
            End If
        Next

        If Not c.Items.Contains("N") Then
            c.Items.Add("N")
        End If

        If Not c.Items.Contains("Y") Then
            c.Items.Add("Y")
        End If

    End Sub


#End Region


End Class
