#Region " Imports "
Imports System.Text
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

#End Region

Partial Public Class frmWARAPH
    Inherits Form
    Implements IDataForm

#Region " Methods "

#Region " Form Methods "

    Private Sub PopulateUseTaxFlags()
        If grdDetails.Columns.Count = 0 Then Exit Sub
        If grdDetails.Columns(UTFLAG) Is Nothing Then Exit Sub
        Dim cbUseTaxCol As DataGridViewComboBoxColumn = grdDetails.Columns(grdDetails.Columns(UTFLAG).Index)

        Dim detailRecord As New GlobalServerCalls.APDetailRecord()
        Dim useTaxFlags As String() = {"N", "Y", "1", "2"}
        Try
            cbUseTaxCol.Items.Clear()
        Catch ex As Exception
        End Try

        ' Flag "N" is always listed on its own. "Y", "1" and "2" are each passed through
        ' ComputeUTax and listed only when the computed rate is above zero. For example, a
        ' rate of 6.5 shows as "1 - 6.5".
        For index As Integer = 0 To useTaxFlags.Length - 1
            If index > 0 Then
                ' The detail value is copied out, changed and assigned back, so the new flag
                ' reaches detailRecord before ComputeUTax reads it.
                Dim detailValue As GLDSYS.D_AP_DETAIL = detailRecord.Value
                detailValue.ApdtUFlag = useTaxFlags(index)
                detailRecord.Value = detailValue
                ComputeUTax(detailRecord)

                If detailRecord.Value.ApdtUTrate > 0 Then
                    cbUseTaxCol.Items.Add(detailRecord.Value.ApdtUFlag + " - " + detailRecord.Value.ApdtUTrate.ToString())
                End If
            Else
                cbUseTaxCol.Items.Add(useTaxFlags(index))
            End If
        Next

        ' Commits any pending edit so the grid picks up the rebuilt item list.
        grdDetails.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub


    ''' <summary>
    ''' Sets the Account(s) Account Q
    ''' </summary>
    ''' <param name="row"></param>
    ''' <remarks></remarks>
    Private Sub SetAccountQ(ByVal row As Integer)
        ' With no district object loaded, the account cell is left as it is.
        If CurrGLDSYSDISTObject IsNot Nothing Then
            Dim acctLen As Integer = CurrGLDSYSDISTObject.Value.AcctclassLen
            ' A blank string the length of the account class is passed through FormatAcct, so
            ' the cell shows an empty account in the district's format.
            Dim tempStr As String = New String(" "c, acctLen)
            qacAccount.ClipText = tempStr
            grdDetails.SetCellValue(grdDetails.Columns(ACCTNUM).Index, row, qacAccount.FormatAcct(tempStr))
        End If
    End Sub

    ''' <summary>
    ''' Gets the Remittance Address and Vendor Address
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetWarrantAddresses()
        ' A new empty record is created before the vendor check. With no vendor, the addresses
        ' from an earlier call do not carry over.
        _tempHandWarrantAddressRecord = New WarrantManager.AddHANDWarrantAddressRecord()
        With _tempHandWarrantAddressRecord
            If UcVendorDisplay1.CurrVendorRecord Is Nothing Then
                Exit Sub
            End If


            .VendorAddressNo = UcVendorDisplay1.VendorAddress
            ' Address number "00" takes the vendor's main name and address. Any other number
            ' takes the remit fields.
            If .VendorAddressNo = "00" Then
                .RemitName = UcVendorDisplay1.CurrVendorRecord.Value.Name
                .WrAddress1 = UcVendorDisplay1.CurrVendorRecord.Value.Addr1
                .WrAddress2 = UcVendorDisplay1.CurrVendorRecord.Value.Addr2
                .WrAddress3 = UcVendorDisplay1.CurrVendorRecord.Value.Addr3
                .WrCity = UcVendorDisplay1.CurrVendorRecord.Value.City
                .WrState = UcVendorDisplay1.CurrVendorRecord.Value.State
                .WrZip = UcVendorDisplay1.CurrVendorRecord.Value.Zip
            Else
                .RemitName = Trim(Format(UcVendorDisplay1.CurrVendorRecord.Value.Rname, ""))
                .WrAddress1 = UcVendorDisplay1.CurrVendorRecord.Value.Raddr1
                .WrAddress2 = UcVendorDisplay1.CurrVendorRecord.Value.Raddr2
                .WrAddress3 = UcVendorDisplay1.CurrVendorRecord.Value.Raddr3
                .WrCity = UcVendorDisplay1.CurrVendorRecord.Value.Rcity
                .WrState = UcVendorDisplay1.CurrVendorRecord.Value.Rstate
                .WrZip = UcVendorDisplay1.CurrVendorRecord.Value.Rzip
            End If
        End With

    End Sub

    ''' <summary>
    ''' Get Vendor Address from CurrDWarrantAddressRecord object for display on TextBox
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getVendorAddressFromDwarrantAddress() As String

        ' Returns Nothing when no address record is loaded. Otherwise each non-blank address
        ' line goes on its own line, followed by "City, State Zip".
        getVendorAddressFromDwarrantAddress = Nothing
        Dim vendorAddress As StringBuilder = New StringBuilder()
        With vendorAddress
            If CurrDWarrantAddressRecord Is Nothing Then
                Return Nothing
            End If

            If Not String.IsNullOrEmpty(Trim(CurrDWarrantAddressRecord.Value.VeAddr1)) Then
                .AppendLine(CurrDWarrantAddressRecord.Value.VeAddr1.Trim)
            End If

            If Not String.IsNullOrEmpty(Trim(CurrDWarrantAddressRecord.Value.VeAddr2)) Then
                .AppendLine(CurrDWarrantAddressRecord.Value.VeAddr2.Trim)
            End If

            If Not String.IsNullOrEmpty(Trim(CurrDWarrantAddressRecord.Value.VeAddr3)) Then
                .AppendLine(CurrDWarrantAddressRecord.Value.VeAddr3.Trim)
            End If

            If Not String.IsNullOrEmpty(Trim(CurrDWarrantAddressRecord.Value.VeCity)) Then
                ' Example: city "Springfield", no state, zip "12345" gives "Springfield
                ' 12345". With state "ST" it gives "Springfield, ST 12345".
                .Append(CurrDWarrantAddressRecord.Value.VeCity.Trim)
                .Append(", ")
            End If

            ' When the state is blank after a city, its trailing ", " is dropped and a space is
            ' put in its place.
            If Not String.IsNullOrEmpty(Trim(CurrDWarrantAddressRecord.Value.VeState)) Then
                .Append(CurrDWarrantAddressRecord.Value.VeState.Trim)
                .Append(" ")
            ElseIf Not String.IsNullOrEmpty(Trim(CurrDWarrantAddressRecord.Value.VeCity)) Then
                Try
                    .Remove(.Length - 2, 2) 'Remove the ", " that was appended in the City block above
                    .Append(" ")
                Catch ex As Exception
                    'do nothing if an error is encountered
                End Try
            End If

            If Not String.IsNullOrEmpty(Trim(CurrDWarrantAddressRecord.Value.VeZip)) Then
                .Append(CurrDWarrantAddressRecord.Value.VeZip.Trim)
            End If
        End With

        Return vendorAddress.ToString
    End Function

#End Region

#Region " IData Methods "

    Public Sub DisplayStatus(ByVal msg As String) Implements IDataForm.DisplayStatus
        If SSManager Is Nothing Then Exit Sub
        SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Get the Hand Warrant data from the text boxes, combo boxes & grid
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetData() Implements IDataForm.GetData

        _tempWarrantRecord = New WarrantManager.WarrantRecord()
        ' The total box is refreshed from the grid before it is parsed into Amount.
        UpdatePaymentTotal()
        With _tempWarrantRecord

            Dim newRecord As New GLDSYS.WARRANT("")
            ' "$" is stripped before parsing, so "$ 1,234.50" is read as " 1,234.50", and the
            ' default styles allow the leading space and the thousands separator. If parsing
            ' fails, Amount is left at 0.
            Double.TryParse(Replace(txtTotalPayment.Text, "$", ""), newRecord.Amount)
            newRecord.AuditId = ""
            newRecord.AuditTime = 0
            newRecord.DatePaid = qdpDatePaid.DateOnScreen
            newRecord.Desc = Trim(txtActionDesc.Text)
            newRecord.DiNo = GetSelectedListItemTagString(cmbDistrict)
            newRecord.Flag = ""
            If UcVendorDisplay1.CurrVendorRecord Is Nothing Then
                newRecord.Name = ""
            Else
                ' A non-blank remit name is used before the vendor name.
                If Trim(UcVendorDisplay1.CurrVendorRecord.Value.Rname) <> "" Then
                    newRecord.Name = Trim(UcVendorDisplay1.CurrVendorRecord.Value.Rname)
                Else
                    newRecord.Name = UcVendorDisplay1.VendorNameWithoutAddress()
                End If
            End If
            Dim warrantNo As String = Trim(txtWarrantNo.Text)
            If (warrantNo <> "") Then
                ' A non-empty warrant number is brought to 8 characters with '0'. An empty
                ' number stays empty so that ValidateData reports it as missing.
                warrantNo = CoreRoutines.GetFixedLengthString(warrantNo, 8, "0"c, False)
            End If

            newRecord.No = warrantNo
            newRecord.ProcessTime = 0
            newRecord.ProcessId = ""
            newRecord.RefDi = ""
            newRecord.RefNo = ""
            newRecord.RefType = ""
            newRecord.RefYr = ""
            newRecord.ReissueNo = "00000000"
            newRecord.Ssn = "000000000"
            newRecord.Status = "O"
            ' An invalid vendor leaves VeNo empty, which ValidateData rejects with "Vendor
            ' required".
            If UcVendorDisplay1.IsVendorValid Then
                newRecord.VeNo = UcVendorDisplay1.VendorNumber
            Else
                newRecord.VeNo = ""
            End If
            newRecord.YrNo = TELTANORClass.UserYear
            .Value = newRecord
        End With
        ' Account lines are gathered after the header because ValidateData reads
        ' _tempAccountsRecords.
        GetAccounts()
        GetWarrantAddresses()

    End Sub

    Public Sub GetData(ByVal parms As Object) Implements IDataForm.GetData
    End Sub

    '   Property 	   Type of 	   Purpose
    '	    	           Property	                             
    '    HatchColor	   System.Drawing.Color	   Note The HatchColor property is not currently implemented.
    Public Property HatchColor() As System.Drawing.Color
        Get
        End Get
        Set(ByVal value As System.Drawing.Color)
        End Set
    End Property

    ''' <summary>
    ''' Property to obtain the Hand Warrant's No (Primary Key).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property ID() As String
        Get
            ' Valid only while a warrant record is loaded. Reading it without one throws.
            Return CurrWarrantRecord.Value.No
        End Get
    End Property


    'IsDirty	Boolean	Indicates whether there are changes to the data from which the current form has been populated.
    'Read/Write.
    Public Property IsDirty() As Boolean
        Get
            Return _isDirty
        End Get
        Set(ByVal value As Boolean)
            _isDirty = value
        End Set
    End Property

    ''' <summary>
    ''' Methods SaveData, ValidateData & ShowForm look at the current Mode to
    ''' determine how to respond. Mode should be assigned before any of these
    ''' methods are called. Default (unassigned) value is DATA_FORM_MODE.View
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Read/Write.</remarks>
    Public Property Mode() As DATA_FORM_MODE
        Get
            Return _mode
        End Get
        Set(ByVal value As DATA_FORM_MODE)
            ' The field is stored before SetFormMode runs because the parameterless
            ' SetFormMode reads Me.Mode.
            _mode = value
            SetFormMode(value)
        End Set
    End Property


    ''' <summary>
    ''' Called to save the form data in the Maintain or Add modes. Not meant to be
    ''' called in View or Search mode; no error condition is raised if called in
    ''' those modes.
    ''' </summary>
    ''' <returns>A Boolean result indicating success or failure.</returns>
    ''' <remarks></remarks>
    Public Function SaveData() As Boolean Implements IDataForm.SaveData

        ' Reset first so a success from an earlier save is never reported for this one.
        _AddSucceeded = False

        ' Ends any cell edit in progress, which raises CellEndEdit and recomputes use tax and
        ' totals before the data is gathered.
        grdDetails.EndEdit()


        ' Moving focus to the warrant number and then pumping messages lets validation on
        ' whichever field was being edited run before GetData reads the controls.
        txtWarrantNo.Focus()      ''to trigger any validations on the last text box
        Application.DoEvents()

        DisplayStatus("Getting Data ...")
        GetData()

        If ValidateData() Then

            DisplayStatus("Saving ...")

            ' msg stays empty when AddWarrant fails while both result flags are true. In that case
            ' an empty message is shown.
            Dim msg As String = ""
            Try
                AddWarrant()
                If _AddSucceeded Then
                    msg = "Hand Warrant " & txtWarrantNo.Text & " was successfully added"
                Else
                    ' A header failure is reported ahead of an account-line failure.
                    If Not WarrantManager._AddWarrantsResult Then
                        msg = "Add Hand Warrant failed: " & WarrantManager._AddWarrantsFailedReason
                    ElseIf Not WarrantManager._AddWarrantAccountsResult Then
                        msg = "Add Hand Warrant Account failed: " & WarrantManager._AddWarrantAccountsFailedReason
                    End If
                End If
            Catch ex As Exception
                msg = "Add Hand Warrant failed: " & ex.Message
            End Try

            DisplayStatus(msg)
            MessageBox.Show(msg, "", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft)

            If _AddSucceeded Then
                'Update search results to picture the new or modified Hand Warrant
                Try

                    ' The start and end warrant numbers are both the new number and both dates
                    ' are ZERO_DATE, so the refresh is limited to this one warrant.
                    Dim HANDWarrantSearchParms As New WarrantManager.HANDWarrantSearchParms("APY", CurrDist, CurrFY, txtWarrantNo.Text, txtWarrantNo.Text, TELTANORDateTimePicker.ZERO_DATE, TELTANORDateTimePicker.ZERO_DATE, "A")
                    EntryPoint._mainForm.UpdateSearchHandWarrantResults(HANDWarrantSearchParms)
                    ' Clearing the record means the next Add mode clears txtWarrantNo and
                    ' disables Refresh.
                    CurrWarrantRecord = Nothing

                Catch ex As Exception

                End Try
            End If
        End If

        Return _AddSucceeded
    End Function

    ''' <summary>
    ''' Called to save the form (or the controls passed in the data parameter) data
    ''' in the Maintain or Add modes. The format of the data Object parameter might
    ''' depend on the implementing Form class.  Not meant to be
    ''' called in View or Search mode; no error condition is raised if called in
    ''' those modes.
    ''' </summary>
    ''' <returns>A Boolean result indicating success or failure.</returns>
    ''' <remarks></remarks>
    Public Function SaveData(ByVal data As Object) As Boolean Implements IDataForm.SaveData
    End Function

    ''' <summary>
    ''' This method would be called by a form control on the current form to alert it that
    ''' a change has been made and that a save operation might be needed to persist the
    ''' change(s) made. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetDirtyFlag() Implements IDataForm.SetDirtyFlag
        IsDirty = True
    End Sub

    ''' <summary>
    ''' Some forms might have controls enabled in Add or Maintain modes only and those Implementing
    ''' Forms should override this creating whatever implementation is appropriate - EXCEPT for the
    ''' following:
    '''     In all cases when in SEARCH mode, all controls on the form are disabled with the
    '''     exception of those on the Search Panel.
    '''     In all cases when in VIEW mode, all controls that are enabled were previously enabled
    '''     when in SEARCH mode OR are disabled EXCEPT for the Edit/Refresh controls. However,
    '''     the disabled contorls might possibly be enabled soon after.
    '''     In all cases when in ADD or MAINTAIN modes, no control disabled with the exception of
    '''     the Edit/Refresh controls. The enabled fields will be utilized to enter the data necessary
    '''     for the operation in progress. Data may be added to search results or updated depending
    '''     on the current mode.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetFormMode() Implements IDataForm.SetFormMode
        SetFormMode(Me.Mode)
    End Sub

    ''' <summary>
    ''' Some forms might have controls enabled in Add or Maintain modes only and those Implementing
    ''' Forms should override this creating whatever implementation is appropriate - EXCEPT for the
    ''' following:
    '''     In all cases when in SEARCH mode, all controls on the form are disabled with the
    '''     exception of those on the Search Panel.
    '''     In all cases when in VIEW mode, all controls that are enabled were previously enabled
    '''     when in SEARCH mode OR are disabled EXCEPT for the Edit/Refresh controls. However,
    '''     the disabled contorls might possibly be enabled soon after.
    '''     In all cases when in ADD or MAINTAIN modes, no control disabled with the exception of
    '''     the Edit/Refresh controls. The enabled fields will be utilized to enter the data necessary
    '''     for the operation in progress. Data may be added to search results or updated depending
    '''     on the current mode.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetFormMode(ByVal theMode As DATA_FORM_MODE) Implements IDataForm.SetFormMode

        ' Any "Mode" text in the enum name is removed for the panel.
        _SSManager.DataAccessModePanel.Text = Replace(theMode.ToString, "Mode", "")
        ' Only View and Add change the controls. Other modes leave them as they were.
        If theMode = DATA_FORM_MODE.View Then

            'only allow delete if the warrant is not permanent (Not "D")
            ' Otherwise Tag Access Error will occur in DB
            tsbDeleteWarrant.Enabled = If((CurrWarrantRecord Is Nothing OrElse CurrWarrantRecord.Value.Status = "D"), False, True)

            tsbAdd.Enabled = SystemSecurityManager.IsApplicationWritable()
            tsbSaveAndStay.Enabled = False
            tsbSaveAndReturn.Enabled = False
            tsbClear.Enabled = False
            tsmRefresh.Enabled = True

            tsbClearAccounts.Enabled = False
            tsbAddAccountRow.Enabled = False
            tsbRemoveSelectedAccountRow.Enabled = False

            cmbDistrict.Editable = False

            'make sure un-needed columns are not visible
            grdDetails.Columns(ACCTLOOKUP).Visible = False
            grdDetails.Columns(PONUMBER).Visible = False
            grdDetails.Columns(POLINE).Visible = False


            ' The use-tax amount column is computed by ComputeUTaxAmount, so it stays
            ' read-only in every mode.
            grdDetails.Columns(UTAMT).ReadOnly = True

            UcVendorDisplay1.Editable = False
            txtTotalPayment.Editable = False
            txtTotalUseTax.Editable = False
            txtVendorNo.Editable = False
            txtWarrantNo.Editable = False

            'Make the GridView [non] Editable
            grdDetails.Editable = False
            grdDetails.Enabled = False
        ElseIf theMode = DATA_FORM_MODE.Add Then

            tsbDeleteWarrant.Enabled = False
            tsbAdd.Enabled = False
            tsbSaveAndStay.Enabled = SystemSecurityManager.IsApplicationWritable()

            tsbSaveAndReturn.Enabled = SystemSecurityManager.IsApplicationWritable()
            tsbClear.Enabled = True
            ' Refresh is offered only when a record is loaded.
            tsmRefresh.Enabled = If(CurrWarrantRecord Is Nothing, False, True)

            tsbClearAccounts.Enabled = True
            tsbAddAccountRow.Enabled = True
            tsbRemoveSelectedAccountRow.Enabled = True

            ' Changing the district depends on the user's security setting.
            cmbDistrict.Editable = UserSecurityManager.USERSEC_WARAPH.CanChangeDistrict

            'make sure un-needed columns are not visible
            grdDetails.Columns(ACCTLOOKUP).Visible = True
            grdDetails.Columns(PONUMBER).Visible = False
            grdDetails.Columns(POLINE).Visible = False

            grdDetails.Columns(UTAMT).ReadOnly = True


            UcVendorDisplay1.Editable = True
            txtTotalPayment.Editable = False
            txtTotalUseTax.Editable = False
            txtVendorNo.Editable = False

            txtActionDesc.Editable = True
            txtWarrantNo.Editable = True

            'Make the GridView Editable
            grdDetails.Editable = True
            grdDetails.Enabled = True
            ' The warrant number is cleared only when no record is loaded.
            If CurrWarrantRecord Is Nothing Then
                txtWarrantNo.Clear()


            End If
            txtStatus.Text = "New"
        End If
    End Sub


    ''' <summary>
    ''' Implementing Forms maintain a reference to the calling class.
    ''' </summary>
    ''' <param name="caller">The calling form.</param>
    ''' <remarks></remarks>
    Public Sub ShowForm(ByVal caller As Object) Implements IDataForm.ShowForm
        ' With a Form caller, the dialog is modal and owned by that form. Otherwise it is
        ' modal with no owner.
        Dim callingForm As Form = TryCast(caller, Form)
        If callingForm IsNot Nothing Then
            CurrCallingForm = callingForm
            ShowDialog(callingForm)
        Else
            CurrCallingForm = Nothing
            ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Implementing Forms maintain a reference to the calling class.
    ''' </summary>
    ''' <param name="caller">The calling object.</param>
    ''' <param name="mode">Pass one of the DATA_FORM_MODE Enum values to set the mode of the form.</param>
    ''' <remarks></remarks>
    Public Sub ShowForm(ByVal caller As Object, ByVal mode As DATA_FORM_MODE) Implements IDataForm.ShowForm
        CurrCaller = caller
        ' Mode is set before Show so the controls match the mode when the form first appears.
        Me.Mode = mode
        Show()
    End Sub

    Public Function ValidateData() As Boolean Implements IDataForm.ValidateData

        DisplayStatus("Validating Data ...")

        ' Checks run in a fixed order. The first failure moves focus to the offending control,
        ' shows its message and returns False.
        If _tempWarrantRecord Is Nothing OrElse
            _tempWarrantRecord.Value.No Is Nothing Then

            ValidateData = False
            DisplayStatus("A Warrant Number must be entered")

        Else
            With _tempWarrantRecord.Value
                If Trim(.No) = "" Then
                    Try
                        txtWarrantNo.Focus()
                    Catch ex As Exception
                    End Try

                    ValidateData = False
                    DisplayStatus("A Warrant Number must be entered")

                ElseIf WarrantExists(.No) Then
                    Try
                        txtWarrantNo.Focus()
                    Catch ex As Exception
                    End Try

                    ValidateData = False
                    DisplayStatus("Warrant Number " & .No & " already exists")

                ElseIf Not IsDateInFiscalYear(.YrNo, .DatePaid) Then
                    Try
                        qdpDatePaid.MaskedTB.Focus()
                    Catch ex As Exception
                    End Try

                    ValidateData = False
                    DisplayStatus("Date Paid must be in fiscal year")
                ' Desc was trimmed in GetData, so a description of only spaces fails here.
                ElseIf .Desc = "" Then
                    Try
                        txtActionDesc.Focus()
                    Catch ex As Exception
                    End Try

                    ValidateData = False
                    DisplayStatus("Description is required")
                ElseIf .VeNo = "" Then
                    Try
                        UcVendorDisplay1.Focus()
                    Catch ex As Exception
                    End Try

                    ValidateData = False
                    DisplayStatus("Vendor required")
                ElseIf _tempAccountsRecords Is Nothing OrElse
                        _tempAccountsRecords.Length = 0 OrElse
                        _tempAccountsRecords(0) Is Nothing OrElse
                        Format(_tempAccountsRecords(0).AcctClass, "") = "" Then

                    Try
                        ' A row is added when the grid is empty so that Rows(0) exists for
                        ' focusing.
                        If grdDetails.Rows.Count = 0 Then
                            grdDetails.AddRow()
                        End If
                        grdDetails.CurrentCell = grdDetails.Rows(0).Cells(ACCTNUM)
                        grdDetails.Focus()
                        grdDetails.BeginEdit(True)
                        grdDetails.EditingControl.Select()
                    Catch ex As Exception
                    End Try

                    ValidateData = False
                    DisplayStatus("At least one valid account line is required")
                    Exit Function
                Else
                    Dim lineNoAsInt As Integer

                    ' Line indexes are used as grid row indexes when setting focus. Messages
                    ' number the lines from 1. Every line needs a parseable amount that is not
                    ' zero. Negative amounts are rejected unless _AllowNegativeAmount is set.
                    For lineNoAsInt = 0 To _tempAccountsRecords.Length - 1
                        Dim payment As Decimal
                        If (Not Decimal.TryParse(_tempAccountsRecords(lineNoAsInt).Payment, payment)) OrElse
                            (payment = 0) Then
                            Try
                                grdDetails.CurrentCell = grdDetails.Rows(lineNoAsInt).Cells(Me.PAYMENT)
                                grdDetails.Focus()
                                grdDetails.BeginEdit(True)
                                grdDetails.EditingControl.Select()
                            Catch ex As Exception
                            End Try

                            ValidateData = False

                            DisplayStatus("An amount is required in line " & (lineNoAsInt + 1).ToString)

                            Exit Function
                        End If

                        If Not _AllowNegativeAmount Then
                            If (payment < 0) Then
                                Try
                                    grdDetails.CurrentCell = grdDetails.Rows(lineNoAsInt).Cells(Me.PAYMENT)
                                    grdDetails.Focus()
                                    grdDetails.BeginEdit(True)
                                    grdDetails.EditingControl.Select()
                                Catch ex As Exception
                                End Try

                                ValidateData = False
                                DisplayStatus("An amount greater than zero is required in line " & (lineNoAsInt + 1).ToString)
                                Exit Function
                            End If
                        End If
                    Next
                    ValidateData = True
                End If
            End With
        End If
    End Function

    Public Function ValidateData(ByVal data As Object) As Boolean Implements IDataForm.ValidateData

    End Function


#End Region

#End Region

#Region " Events "

#Region " grdDetails "

    Private Sub grdDetails_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdDetails.CellContentClick

        With grdDetails
            Select Case .ColIndex
                Case .Columns(ACCTLOOKUP).Index
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    _SSManager.MessagePanel.Visible = True
                    DisplayStatus("Loading account lookup")
                    Application.DoEvents()
                    GLLookupWrapper.DontReturnAcct = False
                    GLLookupWrapper.SessionID = TELTANORClass.SessionID
                    GLLookupWrapper.UserDI = CurrDist
                    GLLookupWrapper.UserYR = CurrFY2
                    GLLookupWrapper.UserSite = TELTANORClass.UserSite
                    GLLookupWrapper.DATAName = "AccountEntryList" & CurrDist & CurrFY2
                    Dim Test As Integer

                    Try
                        ' An exception here is reported as a cancelled lookup. Any other
                        ' nonzero result means the lookup screen is already open.
                        Test = GLLookupWrapper.InitLookup()
                    Catch ex As Exception
                        Test = 12321
                    End Try
                    If Test = 12321 Then 'A cancel must of happened
                        DisplayStatus("Account Lookup cancelled")
                    ElseIf Test <> 0 Then
                        MsgBox("QSSGLAccountLookup is currently in use - Please close the current QSSGLAccountLookup screen")
                    Else
                        _SSManager.clearStatusMessage()

                        ' An empty account cell opens the lookup with no starting account.
                        If .GetCellValue(.Columns(ACCTNUM).Index, .GetCurrentRow()) Is DBNull.Value Then

                            GLLookupWrapper.ShowLookUp(Nothing)

                        Else

                            GLLookupWrapper.ShowLookUp(Format((.GetCellValue(.Columns(ACCTNUM).Index, .GetCurrentRow())), ""))

                        End If


                        ' RunWorkerAsync throws if the worker is already busy, so a second
                        ' lookup click does not start it again.
                        If Not BackgroundWorker1.IsBusy Then
                            BackgroundWorker1.RunWorkerAsync()
                        End If

                        System.Windows.Forms.Cursor.Current = Cursors.Default

                    End If

            End Select


        End With
    End Sub


    ''' <summary>
    ''' Compute values in ucGrid
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub grdDetails_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdDetails.CellEndEdit

        DisplayStatus("")
        ' Edits are ignored while the grid is read-only or disabled, as in View mode.
        If Not grdDetails.Editable Then Exit Sub
        If Not grdDetails.Enabled Then Exit Sub

        ' Only the payment and use-tax flag columns lead to recalculation.
        If e.ColumnIndex <> grdDetails.Columns(PAYMENT).Index AndAlso
                e.ColumnIndex <> grdDetails.Columns(UTFLAG).Index Then
            Exit Sub
        End If
        If e.ColumnIndex = grdDetails.Columns(PAYMENT).Index Then
            Try
                Dim newPayment As Decimal
                Dim tempStr As String = Trim(Replace(Format(grdDetails.GetCellValue(e.ColumnIndex, e.RowIndex), ""), "$", ""))
                ' Non-numeric payment text is replaced with "$ 0.00" instead of being
                ' rejected. A zero amount then fails the amount check when the warrant is
                ' saved.
                If Not IsNumeric(tempStr) Then
                    grdDetails.SetCellValue(e.ColumnIndex, e.RowIndex, "$ 0.00")
                    Exit Try
                End If
                If Not Decimal.TryParse(tempStr, newPayment) Then
                    grdDetails.CurrentCell = grdDetails.Rows(e.RowIndex).Cells(e.ColumnIndex)
                    grdDetails.Focus()
                    grdDetails.BeginEdit(True)
                    grdDetails.EditingControl.Select()
                    DisplayStatus("Payment must be numeric in line " & (e.RowIndex + 1).ToString)

                    Exit Sub
                Else
                    ' Example: 1234.5 is shown as "$ 1,234.50".
                    grdDetails.SetCellValue(e.ColumnIndex, e.RowIndex, Format(newPayment, "$ #,##0.00"))
                End If

            Catch ex As Exception
            End Try
        End If
        ' This check parses the cell text exactly as it now stands, for both the payment and
        ' the flag column.
        If Not _AllowNegativeAmount Then
            Try
                Dim number As Decimal
                If grdDetails.GetCellValue(e.ColumnIndex, e.RowIndex) IsNot Nothing AndAlso
                    Decimal.TryParse(Format(grdDetails.GetCellValue(e.ColumnIndex, e.RowIndex), ""), number) Then
                    If number < 0 Then
                        grdDetails.CurrentCell = grdDetails.Rows(e.RowIndex).Cells(e.ColumnIndex)
                        grdDetails.Focus()
                        grdDetails.BeginEdit(True)
                        grdDetails.EditingControl.Select()
                        DisplayStatus("A negative amount is not allowed")
                    End If
                End If

            Catch ex As Exception
            End Try
        End If

        Try
            ' Use tax for the row is recomputed before the totals so that the totals include
            ' it.
            ComputeUTaxAmount(e.RowIndex)
            UpdatePaymentTotal()
        Catch ex As Exception
        End Try

    End Sub


#End Region

#Region "  frmWarrant "

    Private Sub frmWARAPH_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cursor = Windows.Forms.Cursors.Default
    End Sub

    Private Sub frmWARAPH_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' Runs on every paint, so the caption always reflects the current link node and
        ' district.
        CoreRoutines.SetupFormCaption(Me, MyLinkNode.Text, TELTANORClass.UserDiNo & " - " & TELTANORClass.UserDiName, "TELTANOR/OASIS")

    End Sub

#End Region

#End Region

End Class
