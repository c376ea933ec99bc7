#Region "Imports statements"

Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.Databases
Imports TELTANORSystem.GUI.Controls
Imports System.ComponentModel
Imports TELTANORSystem.GUI
Imports System.Threading
Imports TELTANORSystem.Managers
#End Region

Partial Public Class frmWARPYH
    Inherits System.Windows.Forms.Form
    Implements IDataForm

#Region "IDataForm Methods and Properties"


    ''' <summary>
    ''' Gets whether or not there is unsaved info
    ''' </summary>
    ''' <value>True if there is unsaved info; False otherwise</value>
    ''' <returns>True if there is unsaved info; False otherwise</returns>
    ''' <remarks></remarks>
    Public Property IsDirty() As Boolean
        Get
            Return _isDirty
        End Get
        Set(ByVal value As Boolean)
            _isDirty = value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the current mode of the form
    ''' </summary>
    ''' <value>A DATA_FORM_MODE</value>
    ''' <returns>The current mode of the form (DATA_FORM_MODE)</returns>
    ''' <remarks></remarks>
    Public Property Mode() As TELTANOREnumerations.DATA_FORM_MODE
        Get
            Return _mode
        End Get
        Set(ByVal value As TELTANOREnumerations.DATA_FORM_MODE)
            _mode = value
            ' Setting Mode reapplies the editable state of the controls at once.
            SetFormMode(value)
        End Set
    End Property

    ''' <summary>
    ''' Displays the information held in a data object in the calling form
    ''' </summary>
    ''' <remarks>CAUTION: This function should be called during the form's load based on the
    ''' current mode.</remarks>
    Public Sub DisplayData() Implements IDataForm.DisplayData
        ClearForm()
        SetApplicableMode()
        ' With no current record, the form stays cleared with the mode controls applied.
        If CurrWarrantRecord Is Nothing Then Exit Sub

        frmWait.WaitMessage = "Retrieving district information..."
        ' Failure to show the wait window is ignored, so loading goes on without it.
        Try
            If frmWait.Visible = False Then frmWait.Show()
        Catch ex As Exception
        End Try
        ' Uses the same TWIN = 0 guard as Load, so whichever path gets here first assigns the
        ' column indices.
        If TWIN = 0 Then
            AssignColumnIndices()
        End If
        CurrGLDSYSDISTObject = GetGLDSYSDistrictObject(GetFixedLengthString(CurrDist, 3, "0"c, False), getFullYear(CurrFY))

        frmWait.WaitMessage = "Retrieving warrant address information..."


        ' PAY accounts are fetched only for a numeric warrant number. Otherwise the records are
        ' Nothing and the grid is left untouched below.
        If IsNumeric(CurrWarrantRecord.Value.No) Then
            frmWait.WaitMessage = "Retrieving PAY accounts information..."
            CurrPAYAccountsRecords = WarrantManager.GetPAYAccounts(_mySocketProxy, New WarrantManager.PAYAccountsSearchParms(CurrDist, CurrFY, CurrWarrantRecord.Value.No))
        Else
            CurrPAYAccountsRecords = Nothing
        End If


        ' In add mode the warrant number, period end and SSN are blanked for new entry. Date paid
        ' is carried over. The reason is carried over unless the source status is "D".
        If _mode = DATA_FORM_MODE.ADD_MODE Then
            'Values like warrant no, check no and dp should be retrieved from controls
            txtWarrantNo.Clear()
            qdpDatePaid.Value = CurrWarrantRecord.Value.DatePaid
            qdpPeriodEnd.ClearDate()
            mskSSN.Text = ""
            If CurrWarrantRecord.Value.Status = "D" Then
                txtReason.Clear()
            Else
                txtReason.Text = Trim(CurrWarrantRecord.Value.Desc)
            End If
        Else
            txtWarrantNo.Text = CurrWarrantRecord.Value.No
            qlWarrantAvailable.Text = "exists"

            qdpDatePaid.Value = CurrWarrantRecord.Value.DatePaid
            ' A zero period end maps to the picker's ZERO_DATE instead of being assigned as a
            ' date.
            If isZeroDate(CurrWarrantRecord.PeriodEnd) Then
                qdpPeriodEnd.Value = TELTANORDateTimePicker.ZERO_DATE
            Else
                qdpPeriodEnd.Value = CurrWarrantRecord.PeriodEnd
            End If
            mskSSN.Text = GetMaskedSSN_GETEMX(CurrWarrantRecord)


            If Trim(CurrWarrantRecord.Value.Ssn) <> "" Then
                DisplayStatus("Checking employee ...")
                Dim strname1 As String = ""
                ' Lookups use only the last nine characters of the SSN, for example "X123456789"
                ' gives "123456789". A shorter value is used whole.
                Dim strSSN As String = Microsoft.VisualBasic.Right(CurrWarrantRecord.Value.Ssn, 9)
                If EmployeeExists(strSSN, strname1) Then
                    qlEmpName.Text = strname1

                    If EmployeeExistsInPayroll(strSSN) Then
                        qlEmpName.Text = strname1
                    End If

                End If
            End If
            txtReason.Text = Trim(CurrWarrantRecord.Value.Desc)  'Ticket #1023
            DisplayStatus("Warrant status = " & ucPAYHandWarrantSearch.GetStatusDescFromCode(CurrWarrantRecord.Value.Status))
        End If

        Dim strDI As String = ""
        strDI = CurrWarrantRecord.Value.DiNo
        If Not CurrGLDSYSDISTObject Is Nothing Then
            strDI = strDI & "-" & Trim(CurrGLDSYSDISTObject.Value.Name)
        Else
            strDI = strDI & "-" & "<Name not available>"
        End If

        Try
            frmWait.Close()
        Catch ex As Exception
        End Try
        Try
            LoadDistrictDropdown(cmbDistrict, False, False, "  ")
            qlDistrictName.Text = GetDistrictName(CurrDist)
        Catch ex As Exception
        End Try

        ' The grid is replaced only when at least one account came back. With none, any existing
        ' rows stay.
        If Not CurrPAYAccountsRecords Is Nothing AndAlso Not CurrPAYAccountsRecords.PAYAccounts Is Nothing AndAlso CurrPAYAccountsRecords.PAYAccounts.Length >= 1 Then
            Dim ctr2 As Integer = 0
            'Clear current items on grid
            _FinancialAccountsTable.Rows.Clear()
            _VDSelectedTable.Rows.Clear()
            ' Line numbers are recomputed after both tables are emptied.
            RenumberLines()
            RenumberLinesVD()

            With CurrPAYAccountsRecords

                For Each CurrPAYAccountRecord As WarrantManager.PAYAccountsRecord In .PAYAccounts
                    Dim rowFA As DataRow = _FinancialAccountsTable.NewRow
                    ' After the loop, qacAccount holds the last row's account class. RequestLookUp
                    ' later reads that value.
                    qacAccount.ClipText = CurrPAYAccountRecord.Value.Acctclass
                    rowFA(C_ACCTCLASS) = qacAccount.FormatAcct(CurrPAYAccountRecord.Value.Acctclass)
                    rowFA(C_RATE) = CurrPAYAccountRecord.Value.Amount.ToString
                    ' Only the account class and rate come from the record. Every other column is
                    ' set to an empty string.
                    strDI = ""
                    rowFA(C_RT) = strDI
                    rowFA(C_UNITS) = strDI
                    rowFA(C_EXTGROSS) = strDI
                    rowFA(C_PTY) = strDI
                    rowFA(C_STDED) = strDI
                    rowFA(C_SUI) = strDI
                    rowFA(C_PSCH) = strDI
                    rowFA(C_RETBASE) = strDI
                    rowFA(C_AC) = strDI
                    rowFA(C_PC) = strDI
                    rowFA(C_CC) = strDI
                    rowFA(C_RPTYR) = strDI
                    rowFA(C_RPTMO) = strDI
                    rowFA(C_SVCBEGIN) = strDI
                    rowFA(C_SVCEND) = strDI
                    rowFA(C_WSCH) = strDI
                    rowFA(C_TWIN) = strDI
                    _FinancialAccountsTable.Rows.Add(rowFA)
                    Application.DoEvents()
                    ctr2 += 1
                Next
                Application.DoEvents()
                ' The payment total is computed once, after all rows are added.
                Call UpdatePaymentTotal()
                Application.DoEvents()
            End With

        End If
    End Sub

    ''' <summary>
    ''' Displays the information held in a data object in the calling form
    ''' </summary>
    ''' <param name="data">A data object reference</param>
    ''' <remarks>CAUTION: This function should be called during the form's load based on the
    ''' current mode.</remarks>
    Public Sub DisplayData(ByVal data As Object) Implements IDataForm.DisplayData
        ' This overload always shows the record in view mode. Setting Mode applies the control
        ' states first.
        Mode = DATA_FORM_MODE.VIEW_MODE
        ' A null argument keeps the current record. An object of another type gives Nothing, and
        ' DisplayData then stops after clearing the form.
        If data IsNot Nothing Then CurrWarrantRecord = TryCast(data, WarrantManager.WarrantRecord)
        DisplayData()
    End Sub


    ''' <summary>
    ''' Displays the information held in a data object in the calling form
    ''' </summary>
    ''' <param name="data">A data object reference</param>
    ''' <param name="mode">The mode of the form</param>
    ''' <remarks></remarks>
    Public Sub DisplayData(ByVal data As Object, ByVal mode As DATA_FORM_MODE) Implements IDataForm.DisplayData
        Me.Mode = mode
        If data IsNot Nothing Then CurrWarrantRecord = TryCast(data, WarrantManager.WarrantRecord)
        DisplayData()
    End Sub


    ''' <summary>
    ''' Gets or sets the Hatch Pattern Color used to lock the form during 
    ''' search operations
    ''' </summary>
    ''' <value>A System.Drawing.Color reference</value>
    ''' <returns>A System.Drawing.Color reference</returns>
    ''' <remarks></remarks>
    Public Property HatchColor() As System.Drawing.Color
        Get

        End Get
        Set(ByVal value As System.Drawing.Color)

        End Set
    End Property

    ''' <summary>
    ''' Gets the ID of the form for security purposes, etc.
    ''' </summary>
    ''' <value>Nothing</value>
    ''' <returns>The ID of the form</returns>
    ''' <remarks>For this form, we use the assigned warrant no.</remarks>
    Public ReadOnly Property ID() As String
        Get

            ' Needs a current record. After a successful save CurrWarrantRecord is Nothing.
            Return CurrWarrantRecord.Value.No

        End Get
    End Property


    ''' <summary>
    ''' Displays a status message in the toolstrip's label
    ''' </summary>
    ''' <param name="msg">A String containing the status label</param>
    ''' <remarks></remarks>
    Public Sub DisplayStatus(ByVal msg As String) Implements IDataForm.DisplayStatus
        ' Does nothing until SSManager is set.
        If SSManager IsNot Nothing Then SSManager.setStatusMessage(msg)
    End Sub


    'This will display the status message on both the SSManager of the form and the main form
    Private Sub DisplayStatus(ByVal msg As String, ByVal inMainAlso As Boolean)
        DisplayStatus(msg)
        If inMainAlso Then
            ' Pumps messages so the main form's status text repaints during long work.
            _mainForm.DisplayStatus(msg)
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Gets the data held in this form
    ''' </summary>
    ''' <remarks>This method should not save information held in the calling form</remarks>
    Public Sub GetData() Implements IDataForm.GetData
        LoadWARPYHUpdate()
    End Sub

    ''' <summary>
    ''' Gets the data held in this form based on the Parameters contained in the passed
    ''' data object
    ''' </summary>
    ''' <param name="parms">A data object reference holding parameters to be used when
    ''' getting data.</param>
    ''' <remarks>This method should not save information held in the calling form</remarks>
    Public Sub GetData(ByVal parms As Object) Implements IDataForm.GetData

    End Sub


    ''' <summary>
    ''' Saves the information on the form
    ''' </summary>
    ''' <returns>True if successful; False otherwise</returns>
    ''' <remarks></remarks>
    Public Function SaveData() As Boolean Implements IDataForm.SaveData
        ' Reset first, so a failing or throwing AddWarrant leaves the save marked unsuccessful.
        _AddSucceeded = False
        Application.DoEvents()

        ' Cleared before validation so results from an earlier save attempt are not reused.
        _wrnook = ""
        _ssnok = ""
        If ValidateData() Then
            DisplayStatus("Getting data ...")
            GetData()
            DisplayStatus("Saving ...")
            Try
                ' An exception is reported here. Whether the add worked is judged only by
                ' _AddSucceeded.
                AddWarrant()
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            If _AddSucceeded Then
                Try

                    ' Locks the fields and marks the warrant as existing before the main form's
                    ' results are refreshed.
                    Mode = DATA_FORM_MODE.VIEW_MODE
                    qlWarrantAvailable.Text = "exists"
                    ' The search uses the same warrant number as both range ends and zero dates,
                    ' so only the saved warrant is re-queried.
                    Dim parms As New WarrantManager.HANDWarrantSearchParms("PAY", GetFixedLengthString(CurrDist, 3, "0"c, False), CurrFY, txtWarrantNo.Text, txtWarrantNo.Text, TELTANORDateTimePicker.ZERO_DATE, TELTANORDateTimePicker.ZERO_DATE, "A")
                    _mainForm.UpdateSearchPAYHandWarrantResults(parms)
                    ' Dropping the record means a later switch to add mode starts with a blank
                    ' warrant number.
                    CurrWarrantRecord = Nothing
                Catch ex As Exception

                End Try

            End If

        End If
        Return _AddSucceeded

    End Function

    ''' <summary>
    ''' Saves the information in the screen based on the data contained in a data object
    ''' </summary>
    ''' <param name="data">A data object</param>
    ''' <returns>True if successful; False otherwise</returns>
    ''' <remarks></remarks>
    Public Function SaveData(ByVal data As Object) As Boolean Implements IDataForm.SaveData

    End Function


    ''' <summary>
    ''' Sets the dirty flag (Dirty = Unsaved changes to data)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetDirtyFlag() Implements IDataForm.SetDirtyFlag
        IsDirty = True
    End Sub


    ''' <summary>
    ''' Method to set the form based on the current mode
    ''' </summary>
    ''' <remarks>Disables and enables certain boxes so the user
    ''' cannot edit uneditable fields</remarks>
    Public Sub SetFormMode() Implements IDataForm.SetFormMode
        SetFormMode(_mode)
    End Sub

    ''' <summary>
    ''' Sets the form's state based on the mode
    ''' </summary>
    ''' <param name="theMode">A DATA_FORM_MODE object </param>
    ''' <remarks></remarks>
    Public Sub SetFormMode(ByVal theMode As DATA_FORM_MODE) Implements IDataForm.SetFormMode
        _SSManager.DataAccessModePanel.Text = Replace(theMode.ToString, "Mode", "")
        Select Case theMode
            Case DATA_FORM_MODE.VIEW_MODE
                ' In both modes, Add depends only on whether the application is writable.
                tsbAdd.Enabled = SystemSecurityManager.IsApplicationWritable
                tsbClear.Enabled = False 'Ticket #1940
                tsbClearAccounts.Enabled = False
                EnableButtons(False, False, False)
                cmbDistrict.Editable = False
                qmbER1.Editable = False
                qmbEE1.Editable = False
                qmbPERSGross.Editable = False
                qmbMEDIGross.Editable = False
                qmbSTRSGross.Editable = False
                qmbOASDIGross.Editable = False
                qmbImputedGross.Editable = False
                qmbSDIGross.Editable = False

                qmbPERSTSGross.Editable = False
                qmbSTRSTSGross.Editable = False
                qmbSurviveBenNet.Editable = False
                qmbSDINet.Editable = False
                qmbMedicareNet.Editable = False
                qmbPERSNet.Editable = False
                qmbSTRSNet.Editable = False
                qmbCountyTaxNet.Editable = False
                qmbStateTaxNet.Editable = False
                qmbOASDINet.Editable = False
                qmbAdvanceEICNet.Editable = False
                qmbFederalTaxNet.Editable = False

                qmbRFU1Other.Editable = False
                qmbRFU3Other.Editable = False
                qmbEmplrPaidMEDIOther.Editable = False
                qmbRFU2Other.Editable = False
                qmbEmplrPaidOASDIOther.Editable = False
                qmbUSER5Other.Editable = False
                qmbUSER4Other.Editable = False
                qmbUSER3Other.Editable = False
                qmbUSER2Other.Editable = False
                qmbUSER1Other.Editable = False
                qmbDeferredCompOther.Editable = False
                qmbEmplrPaidPERSOther.Editable = False
                qmbEmplrPaidSTRSOther.Editable = False
                qchkCalculateRetirement.Editable = False
                qchkCreateRetirementRecords.Editable = False
                qcbVolDed.Editable = False
                txtDefaultReportingMonth.Editable = False
                txtDefaultReportingYear.Editable = False
                txtEffQtr.Editable = False
                txtEffYr.Editable = False
                cboPayLocation.Editable = False
                qtbPERSServicePeriod.Editable = False
                txtReason.Editable = False
                qcbSubjVD.Editable = False
                mskSSN.ReadOnly = True
                qcbTaxAnnFactor.Editable = False
                qcbTaxCalcType.Editable = False
                txtWarrantNo.Editable = False
            Case DATA_FORM_MODE.ADD_MODE
                tsbAdd.Enabled = SystemSecurityManager.IsApplicationWritable
                tsbClear.Enabled = True
                ' Which buttons are enabled depends on the current tab: the first argument is true
                ' on tabs 1 or 2, the other two on tab 3.
                EnableButtons(currTab = 1 OrElse currTab = 2, currTab = 3, currTab = 3)
                qmbER1.Editable = True
                qmbEE1.Editable = True
                qmbPERSGross.Editable = True
                qmbMEDIGross.Editable = True
                qmbSTRSGross.Editable = True
                qmbOASDIGross.Editable = True
                qmbImputedGross.Editable = True
                qmbSDIGross.Editable = True

                qmbPERSTSGross.Editable = True
                qmbSTRSTSGross.Editable = True
                qmbSurviveBenNet.Editable = True
                qmbSDINet.Editable = True
                qmbMedicareNet.Editable = True
                qmbPERSNet.Editable = True
                qmbSTRSNet.Editable = True
                qmbCountyTaxNet.Editable = True
                qmbStateTaxNet.Editable = True
                qmbOASDINet.Editable = True
                qmbAdvanceEICNet.Editable = True
                qmbFederalTaxNet.Editable = True

                qmbRFU1Other.Editable = True
                qmbRFU3Other.Editable = True
                qmbEmplrPaidMEDIOther.Editable = True
                qmbRFU2Other.Editable = True
                qmbEmplrPaidOASDIOther.Editable = True
                qmbUSER5Other.Editable = True
                qmbUSER4Other.Editable = True
                qmbUSER3Other.Editable = True
                qmbUSER2Other.Editable = True
                qmbUSER1Other.Editable = True
                qmbDeferredCompOther.Editable = True
                qmbEmplrPaidPERSOther.Editable = True
                qmbEmplrPaidSTRSOther.Editable = True
                qchkCalculateRetirement.Editable = True
                qchkCreateRetirementRecords.Editable = True
                qcbVolDed.Editable = True
                txtDefaultReportingMonth.Editable = True
                txtDefaultReportingYear.Editable = True
                txtEffQtr.Editable = True
                txtEffYr.Editable = True
                cboPayLocation.Editable = True
                qtbPERSServicePeriod.Editable = True
                txtReason.Editable = True
                qcbSubjVD.Editable = True
                mskSSN.ReadOnly = False
                qcbTaxAnnFactor.Editable = True
                qcbTaxCalcType.Editable = True
                txtWarrantNo.Editable = True
                ' An existing record's warrant number is kept when switching to add mode. It is
                ' cleared only when there is no record.
                If CurrWarrantRecord Is Nothing Then
                    txtWarrantNo.Clear()
                    qlWarrantAvailable.Text = ""
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Displays this form modally
    ''' </summary>
    ''' <param name="caller">The calling form</param>
    ''' <remarks></remarks>
    Public Sub ShowForm(ByVal caller As Object) Implements IDataForm.ShowForm
        Dim frm As Form = TryCast(caller, Form)

        ' When the caller is not a Form, the dialog is shown modally with no owner.
        If frm IsNot Nothing Then
            CurrCallingForm = frm
            ShowDialog(frm)
        Else
            CurrCallingForm = Nothing
            ShowDialog()
        End If
    End Sub


    ''' <summary>
    ''' Displays this form NON-Modally 
    ''' </summary>
    ''' <param name="caller">caller object</param>
    ''' <param name="mode">DATA_FORM_MODE</param>
    ''' <remarks></remarks>
    Public Sub ShowForm(ByVal caller As Object, ByVal mode As TELTANOREnumerations.DATA_FORM_MODE) Implements IDataForm.ShowForm
        CurrCaller = caller
        Me.Mode = mode 'This will SET the FORM MODE and hence set the form appearance 
        ' Shown modelessly with no owner. The caller is only stored.
        Show()  'NO parent
    End Sub


    ''' <summary>
    ''' Validates the information on the form
    ''' </summary>
    ''' <returns>True if data is valid; False otherwise</returns>
    ''' <remarks></remarks>
    Public Function ValidateData() As Boolean Implements IDataForm.ValidateData
        DisplayStatus("Validating Data ...")
        ' Tabs are checked in order 0 to 3, and the first failing tab stops validation.
        If ValidateTab(0) = False Then Return False
        If ValidateTab(1) = False Then Return False
        If ValidateTab(2) = False Then Return False
        If ValidateTab(3) = False Then Return False
        Return True
    End Function


    ''' <summary>
    ''' Validates the information in the form based on the data object
    ''' </summary>
    ''' <param name="data">A data object containing information used
    ''' to validate the information on the form.</param>
    ''' <returns>True if the data is valid; False otherwise</returns>
    ''' <remarks></remarks>
    Public Function ValidateData(ByVal data As Object) As Boolean Implements IDataForm.ValidateData

    End Function

#End Region


    Private Sub qacFinancialAccounts_RequestLookUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles qacFinancialAccounts.RequestLookUp

        ' While the stop button is visible a lookup is in progress, so a second request is
        ' ignored.
        If tsbStopAccountLookup.Visible Then Return

        Console.WriteLine("DoAccountLookupForGrid")
        Cursor.Current = Cursors.WaitCursor
        _SSManager.MessagePanel.Visible = True
        _IsAcctLookupDone = False
        DisplayStatus("Loading account lookup ...")
        tsbStopAccountLookup.Visible = True

        GLLookupWrapper.DontReturnAcct = False
        GLLookupWrapper.SessionID = TELTANORClass.SessionID
        ' "{0:00}" pads to at least two digits, for example 5 becomes "05". CInt throws if the
        ' value is not numeric.
        GLLookupWrapper.UserDI = String.Format("{0:00}", CInt(TELTANORClass.UserDiNo))
        GLLookupWrapper.UserYR = String.Format("{0:00}", CInt(TELTANORClass.UserYear))

        GLLookupWrapper.UserSite = TELTANORClass.UserSite
        Dim DataName As String = "AccountEntryList"
        ' For example, CurrDist "7" and CurrFY2 "24" give "AccountEntryList0724".
        DataName &= String.Format("{0:00}", CInt(CurrDist))
        DataName &= String.Format("{0:00}", CInt(CurrFY2))
        GLLookupWrapper.DATAName = DataName

        Dim status As Integer = 0
        Try
            DisplayStatus("Please wait while Account Lookup loads ...")
            status = GLLookupWrapper.InitLookup
        Catch ex As Exception
            ' Any exception from InitLookup is handled the same way as a cancelled lookup (status
            ' 12321).
            status = 12321
        End Try

        If status = 12321 Then  'cancelled look up
            _IsAcctLookupDone = True
            DisplayStatus("Account Lookup cancelled")
            tsbStopAccountLookup.Visible = False
            Cursor.Current = Cursors.Default
            Exit Sub
        ElseIf status <> 0 Then
            _IsAcctLookupDone = True
            MsgBox("QSSGLAccountLookup is currently in use - Please close current QSSGLAccountLookup screen")
            DisplayStatus("QSSGLAccountLookup is currently in use - Please close current QSSGLAccountLookup screen")
            tsbStopAccountLookup.Visible = False
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        ' Lets a pending stop-button click run before the lookup window is shown. If the click set
        ' _IsAcctLookupDone, the lookup is abandoned here.
        Application.DoEvents()
        If _IsAcctLookupDone Then 'cancelled look up
            DisplayStatus("Account Lookup cancelled")
            Exit Sub
        End If

        ' A blank or all-zero account opens the lookup with no starting account. Otherwise the
        ' lookup opens at the formatted account.
        If BlankStringValue(qacAccount.ClipText) Then
            GLLookupWrapper.ShowLookUp(Nothing)
        ElseIf BlankStringValue(Replace(qacAccount.ClipText, "0", "")) Then
            GLLookupWrapper.ShowLookUp(Nothing)
        Else
            GLLookupWrapper.ShowLookUp(qacAccount.FormattedText)
        End If

        ' Only one poller runs at a time. If the worker is already busy, its loop picks up the
        ' returned account.
        If Not Me.BackgroundWorker1.IsBusy Then
            Me.BackgroundWorker1.RunWorkerAsync()
        End If
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Dim acctclass As String = ""
        ' Polls every 100 ms until the lookup returns a non-blank account class or the stop button
        ' sets _IsAcctLookupDone. An exception while reading AccountReturned also ends the wait,
        ' and it is then reported as a cancelled lookup.
        Do Until acctclass.Trim.Length > 0 Or _IsAcctLookupDone
            Try
                acctclass = GLLookupWrapper.AccountReturned
            Catch ex As Exception
                Exit Do
            End Try
            System.Threading.Thread.Sleep(100)
            Application.DoEvents()
        Loop
        ' The flag is cleared however the wait ended, so a stop request cannot carry over into the
        ' next lookup.
        _IsAcctLookupDone = False

        If acctclass.Trim.Length > 0 Then
            DisplayStatus("")

            UpdateAccountClass(acctclass)
        Else
            DisplayStatus("Account Lookup cancelled")
        End If
    End Sub
#Region " UpdateAccountClass "
    Private Delegate Sub UpdateAcctClassClipText(ByVal clipText As String)

    Private Sub UpdateAccountClass(ByVal clipText As String)
        ' DoWork runs on the worker thread, so the grid's account control is updated on the UI
        ' thread through BeginInvoke. BeginInvoke queues the call and does not wait for it.
        Me.BeginInvoke(New UpdateAcctClassClipText(AddressOf UpdateClipText), New Object() {clipText})
        Application.DoEvents()
    End Sub

    Private Sub UpdateClipText(ByVal clipText As String)
        ' Runs on the UI thread. Hiding the stop button also lets RequestLookUp start a new
        ' lookup.
        tsbStopAccountLookup.Visible = False
        qacFinancialAccounts.ClipText = clipText
    End Sub
#End Region

    Private Sub tsbStopAccountLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbStopAccountLookup.Click
        _IsAcctLookupDone = True
        tsbStopAccountLookup.Visible = False
        GLLookupWrapper.CloseLookup()
    End Sub


#Region "Form Events"

    Private Sub frmWARPYH_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A failed Validating of the focused box (e.g. an existing warrant number in view mode)
        ' must not keep the dialog open.
        e.Cancel = False
        _FormIsClosing = True

        ' Restoring the window first means the saved bounds are the normal ones, not the maximized
        ' or minimized ones.
        If WindowState <> FormWindowState.Normal Then WindowState = FormWindowState.Normal

        ' Stored as "left,top,width,height", for example "100,50,900,760". Load splits it on
        ' commas.
        __frmWARPYHLocSize = Me.Left.ToString() & "," & Me.Top.ToString() & "," & Me.Width.ToString() & "," & Me.Height.ToString()

        If qgFinancialAccounts.ColumnCount <> 0 Then
            Try
                ' The array's upper bound is ColumnCount - 1, giving one slot per column.
                Dim colWidths(qgFinancialAccounts.ColumnCount - 1) As String
                For ctr As Integer = 0 To qgFinancialAccounts.ColumnCount - 1
                    colWidths(ctr) = qgFinancialAccounts.Columns(ctr).Width.ToString
                Next
                ' The saved widths are in column order, for example "80,120,60". Load applies them
                ' by position.
                __frmWARPYHColWidths = Join(colWidths, ",")
            Catch ex As Exception

            End Try
        End If

        ' The timer is stopped so it does not fire while the form closes.
        tmrCloseProgress.Enabled = False

    End Sub
    Private Sub frmWARPYH_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _FormIsClosing = False
        If Trim(TELTANORClass.UserName) = "TESTER12" OrElse Trim(TELTANORClass.UserName) = "TESTER05" Then
            btnAddSamplesFA.Visible = True
            btnAddSamplesVD.Visible = True
        End If
        _ClearControls = _ClearControlsRetirementInfo
        If TWIN = 0 Then
            AssignColumnIndices()
        End If
        ' Header fields are enabled here, while the group box and tab control start disabled
        ' below.
        txtWarrantNo.Enabled = True
        mskSSN.Enabled = True
        txtReason.Enabled = True
        cboPayLocation.Enabled = True

        qdpDatePaid.Enabled = True
        qdpPeriodEnd.Enabled = True

        txtEffQtr.Enabled = True
        txtEffYr.Enabled = True
        qchkCreateRetirementRecords.Enabled = False

        GroupBox1.Enabled = False
        TabControl1.Enabled = False
        txtWarrantNo.Focus()


        Dim formloc As String = __frmWARPYHLocSize

        ' The saved position and size are applied only when a value was saved.
        If formloc <> "" Then
            Try
                Dim vScreenLeft As Integer = My.Computer.Screen.WorkingArea.Left
                Dim vScreenTop As Integer = My.Computer.Screen.WorkingArea.Top
                Dim vScreenWidth As Integer = My.Computer.Screen.WorkingArea.Width
                Dim vScreenHeight As Integer = My.Computer.Screen.WorkingArea.Height

                Dim locs() As String = Split(formloc, ",")
                Dim formleft, formtop, formwidth, formheight As Integer
                ' If there are not exactly four parts, all four values stay 0. The clamping below
                ' then opens the window at the working area's top-left at the minimum size.
                If locs.Length = 4 Then
                    formleft = CInt(locs(0))
                    formtop = CInt(locs(1))
                    formwidth = CInt(locs(2))
                    formheight = CInt(locs(3))
                End If

                'Verify that we are not off the screen
                If formleft < vScreenLeft Then formleft = vScreenLeft
                If formtop < vScreenTop Then formtop = vScreenTop
                ' Minimum size is 875 x 740. Width and height are also capped at the working area,
                ' and capping moves that edge back to the working area's start.
                If formwidth < 875 Then formwidth = 875
                If formwidth > vScreenWidth Then formwidth = vScreenWidth : formleft = vScreenLeft
                If formheight < 740 Then formheight = 740
                If formheight > vScreenHeight Then formheight = vScreenHeight : formtop = vScreenTop

                'Verify that we have enough room to open the form.  If not, try using the default sizes.
                If formleft + formwidth > vScreenWidth Then  'if the current width is too wide then stay at the far left irrespective of the formleft value
                    If formwidth > vScreenWidth Then
                        formleft = vScreenLeft
                        formwidth = vScreenWidth
                    Else
                        formleft = vScreenWidth - formwidth
                    End If
                End If
                ' Same rule vertically. For example, height 1040, top 500 and form height 740 give
                ' top 300.
                If formtop + formheight > vScreenHeight Then  'if the current height is too tall then stay at the top irrespective of the formtop value
                    If formheight > vScreenHeight Then
                        formtop = vScreenTop
                        formheight = vScreenHeight
                    Else
                        formtop = vScreenHeight - formheight
                    End If
                End If
                Me.Left = formleft
                Me.Top = formtop
                Me.Width = formwidth
                Me.Height = formheight

                Dim sColWidths As String = __frmWARPYHColWidths
                If sColWidths <> "" Then
                    Dim colWidths() As String = Split(sColWidths, ",")
                    For ctr As Integer = 0 To colWidths.Length - 1
                        With qgFinancialAccounts
                            ' A width is applied only to a column that exists and only when the
                            ' value is a positive number. Extra or bad entries are skipped.
                            If .ColumnCount > ctr AndAlso IsNumeric(colWidths(ctr)) AndAlso CInt(colWidths(ctr)) > 0 Then .Columns(ctr).Width = CInt(colWidths(ctr))
                        End With
                    Next
                End If
            Catch ex As Exception

            End Try
        End If

        If Not _initwarr.Valid Then
            MessageBox.Show(_initwarr.ErrMsg, "Cannot run WARPYH", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, ContentAlignment.TopLeft)
            Me.Close()
        End If

        ' Keeps references to the pickers' masked text boxes for use elsewhere in the form.
        _MTBDatePaid = qdpDatePaid.MaskedTB 'Ticket #21695
        _MTBPeriodEnd = qdpPeriodEnd.MaskedTB 'Ticket #21695

        Me.Cursor = Cursors.Default
    End Sub
    Private Sub frmWARPYH_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' The caption is reapplied on every repaint.
        SetupFormCaption(Me, Me.MyLinkNode.Text, TELTANORClass.UserDiNo & " - " & TELTANORClass.UserDiName, "TELTANOR/OASIS") 'Ticket #749 26Jun2009
    End Sub

#End Region


End Class
