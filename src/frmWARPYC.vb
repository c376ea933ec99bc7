' Shows one PAY warrant with its address, district name and account lines, and lets the user
' cancel that warrant through a server call. Construction captures the selected tree node and sets
' up the toolbar, the status strip and the grid column indexes. The host then supplies district,
' fiscal year and warrant record, and DisplayData fetches the district, address and account
' records and fills the controls. Both the CurrWarrantRecord setter and the Mode setter rerun
' GetUsersec, so the cancel commands follow the record's status, the user-year restriction and the
' cancel permission. A successful cancel patches the in-memory record, the parent search grid row
' and this form, then disables the cancel commands.
Option Explicit On

Imports System.Text
Imports TELTANORSystem.Databases
Imports System.Windows.Forms
Imports NORVELOR.WarrantManager
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Implements IDataForm so host code can drive the form through ShowForm, DisplayData, SetFormMode
''' and DisplayStatus.
''' </summary>
Public Class frmWARPYC
    Implements IDataForm

    ''' <summary>
    ''' Assign this only through CurrWarrantRecord, because that setter recomputes cancel
    ''' permissions and the image commands.
    ''' </summary>
    Private _currWarrantRecord As WarrantRecord
    ''' <summary>
    ''' Filled by DisplayData from the server using district, fiscal year and warrant number; it
    ''' drives the detail grid rows.
    ''' </summary>
    Private _currPAYAccountsRecords As PAYAccountsRecords
    ''' <summary>
    ''' Filled by DisplayData; supplies the vendor address number and the address lines. It can be
    ''' Nothing, and the display code checks for that.
    ''' </summary>
    Private _currDWarrantAddressRecord As D_WARRANT_ADDRRecord
    Private _currGLDSYSDistObject As GlobalServerCalls.GLDSYSDistrict
    ''' <summary>
    ''' Created in PerformStartupChores. SetFormMode reads its DataAccessModePanel without a null
    ''' check, so Mode must not be assigned before this exists.
    ''' </summary>
    Private _SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
    Private _isDirty As Boolean
    ''' <summary>
    ''' The field initializer bypasses the Mode setter, so no SetFormMode runs while the form is
    ''' being built.
    ''' </summary>
    Private _mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.NotYetDefined
    Private _currCaller As Object
    Private _currCallingForm As Form
    Private _currDist As String
    Private _currFY As String
    ''' <summary>
    ''' Grid column positions are looked up by column name once at startup, so row code can address
    ''' cells by index.
    ''' </summary>
    Private cAcctTitle, cAmount, cLiabFlag, cDatePaid, cActualDataPaid, cDateUsed As Integer

#Region "Ctor"
    ''' <summary>
    ''' The four-argument constructor chains to this one, so all startup work finishes before any
    ''' district, year or record is assigned.
    ''' </summary>
    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This is captured at construction, so it must be set before PerformStartupChores. The
        ' startup code reads MyLinkNode.SecurityFlag, and the Paint handler uses the node's Name
        ' for the caption.
        Me.MyLinkNode = _mainForm.SelectedNode
        PerformStartupChores()

    End Sub

    ''' <summary>
    ''' Stores the context values and assigns the record last, whose setter reruns GetUsersec.
    ''' Nothing is fetched or displayed until the host calls DisplayData.
    ''' </summary>
    Sub New(caller As Object, dist As String, fy As String, warrantRec As WarrantRecord)
        Me.New()

        Me.CurrCaller = caller
        Me.CurrDist = dist
        Me.CurrFY = fy
        Me.CurrWarrantRecord = warrantRec

    End Sub
#End Region


#Region "Form Events"
    ''' <summary>
    ''' The caption is rebuilt on every paint, so it follows the current warrant-number text. For
    ''' example, node Name "X" with warrant box "000123" gives "X (Warrant #000123)".
    ''' </summary>
    Private Sub frmWARPYC_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim pymode As String = Me.MyLinkNode.Name
        pymode &= " (Warrant #" & Me.txtWarrantNo.Text & ")"
        Call TELTANORSystem.TELTANORNetBase.CoreRoutines.SetupFormCaption(Me, pymode, UserDiNo & " - " & UserDiName, "TELTANOR/OASIS")

    End Sub

    ''' <summary>
    ''' Rechecks permissions once the form is on screen, after the host has had the chance to set
    ''' the record and mode.
    ''' </summary>
    Private Sub frmWARPYC_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Call GetUsersec()
    End Sub

    ''' <summary>
    ''' Edit is chosen only with security flag "W" and a record whose status is O or S, or status V
    ''' with a non-zero DatePaid. Every other case gets NotYetDefined. An empty status also passes
    ''' the first test, because String.Contains of an empty string is True.
    ''' </summary>
    Private Sub SetApplicableMode()
        If CurrWarrantRecord IsNot Nothing AndAlso Me.MyLinkNode.SecurityFlag = "W" Then
            If "OS".Contains(CurrWarrantRecord.Value.Status) Then
                Me.Mode = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.Edit
            ElseIf "V".Contains(CurrWarrantRecord.Value.Status) AndAlso Not isZeroDate(CurrWarrantRecord.Value.DatePaid) Then
                Me.Mode = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.Edit

            Else
                Me.Mode = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.NotYetDefined
            End If
        Else
            Me.Mode = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.NotYetDefined
        End If

    End Sub

    ''' <summary>
    ''' Order matters: the status strip manager must exist before GetUsersec, DisplayUsersec and any
    ''' Mode assignment use it. Column indexes must be read before any grid row is written.
    ''' </summary>
    Private Sub PerformStartupChores()
        Call SetupToolbarAndMenus()

        _SSManager = New TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager(Me)

        ' With no record yet, this only disables the cancel menu item and loads the negative-mode
        ' and immediate/schedule options.
        Call GetUsersec()
        Call DisplayUsersec()

        Call ChangeDatePickerStyle(Me, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORDatePickerStyle.Standard)

        Call _SSManager.SetUpStatusStrips(True, True, True, False, True, False, True, True, True, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.TELTANORStatusStripMode.Operational, TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.Edit)

        Call ClearDatesOnForm(Me)

        With Me.grdDetails
            cAcctTitle = .Columns.Item("colAcctTitle").Index
            cAmount = .Columns.Item("colAmount").Index
            cLiabFlag = .Columns.Item("colLiabFlag").Index
            cDatePaid = .Columns.Item("colDatePaid").Index
            cActualDataPaid = .Columns.Item("colActualDatePaid").Index
            cDateUsed = .Columns.Item("colDateUsed").Index

        End With

        ' Without write flag "W" the mode is forced to NotYetDefined. The assignment runs
        ' SetFormMode, which updates the mode panel but does not call GetUsersec.
        If Me.MyLinkNode.SecurityFlag <> "W" Then
            Me.Mode = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.NotYetDefined
        End If

        ' Both image commands start hidden. The CurrWarrantRecord setter later either toggles
        ' their Enabled state or hides them again.
        Me.tsbViewWarrantOnlineImage.Visible = False
        Me.tsmViewWarrantOnlineImage.Visible = False
    End Sub

    ''' <summary>
    ''' Menu items and toolbar buttons share icons. The view-image tooltip is built from the menu
    ''' text and shortcut; for example, "View" with shortcut "F6" gives "View [F6]".
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        Me.tsmExit.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap


        Me.tsbExit.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        Me.tsbCancelWarrant.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
        Me.tsbCancelWarrant.ToolTipText = "Cancel Warrant [Ctrl+F8]"

        Me.tsmCancelWarrant.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap

        Me.tsbPrintScreen.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrintScreen.ToolTipText = "Print screen [F11]"

        Me.tsmPrintScreen.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        Me.tsmGridOutput.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        Me.tsbGridOutput.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap


        Me.tsmViewWarrantOnlineImage.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDOC24").ToBitmap
        Me.tsbViewWarrantOnlineImage.Image = Me.tsmViewWarrantOnlineImage.Image
        Me.tsbViewWarrantOnlineImage.ToolTipText = Me.tsmViewWarrantOnlineImage.Text & " [" & Me.tsmViewWarrantOnlineImage.ShortcutKeyDisplayString & "]"


    End Sub

    ''' <summary>
    ''' Shows the PAYCTL usersec string in the status strip, and does nothing when the manager has
    ''' not been created yet.
    ''' </summary>
    Private Sub DisplayUsersec()

        If _SSManager IsNot Nothing Then
            _SSManager.setUsersecString(UserSecurityManager.USERSEC_PAYCTL.UsersecString)
        End If

    End Sub

    ''' <summary>
    ''' Decides whether cancel is allowed. A record with status C is blocked outright. Otherwise a
    ''' year restriction allows cancel only when UserYear equals the warrant's YrNo, and a missing
    ''' WARPAY AllowCancel blocks it regardless. Reasons accumulate into msg, so a prior-year
    ''' warrant without cancel permission shows both sentences in the tooltip.
    ''' </summary>
    Private Sub GetUsersec()

        If CurrWarrantRecord Is Nothing Then
            Me.tsmCancelWarrant.Enabled = False

        Else
            Dim msg As String = ""

            If CurrWarrantRecord.Value.Status = "C" Then
                ' Assigning NotYetDefined here cannot re-enter GetUsersec, because SetFormMode
                ' calls it only for other modes. This is what keeps the Mode setter and this
                ' method from looping.
                Me.Mode = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.NotYetDefined
                Me.tsmCancelWarrant.Enabled = False
                msg = "This warrant has already been cancelled"
                Call DisplayStatus(msg)
            Else
                If UserSecurityManager.USERSEC_WARPYC.RestrictToLogonYear Then
                    If UserYear = CurrWarrantRecord.Value.YrNo Then
                        Me.tsmCancelWarrant.Enabled = True
                    Else
                        Me.tsmCancelWarrant.Enabled = False
                        msg &= "Cannot cancel prior year warrant (WARPYC usersec).  "
                    End If
                Else
                    Me.tsmCancelWarrant.Enabled = True
                End If

                If Not UserSecurityManager.USERSEC_WARPAY.AllowCancel Then
                    Me.tsmCancelWarrant.Enabled = False
                    msg &= "Cancel not allowed (WARPAY usersec).  "
                End If
            End If

            ' The toolbar button mirrors the menu item. Its EnabledChanged handler then copies
            ' that state back onto the matching menu item.
            Me.tsbCancelWarrant.Enabled = Me.tsmCancelWarrant.Enabled

            ' When cancel is blocked, both tooltips show the collected reasons. When it is
            ' allowed, they are reset to the normal labels.
            If Not Me.tsmCancelWarrant.Enabled Then
                Me.tsmCancelWarrant.ToolTipText = msg
                Me.tsbCancelWarrant.ToolTipText = msg
            Else
                Me.tsmCancelWarrant.ToolTipText = ""
                Me.tsbCancelWarrant.ToolTipText = "Cancel Warrant [Ctrl+F8]"
            End If

        End If


        ' These options are reloaded from PAYCTL usersec on every GetUsersec run (startup, shown,
        ' record set, mode set), so any change the user made on the form is overwritten each time.
        Me.chkNegativeMode.Checked = UserSecurityManager.USERSEC_PAYCTL.NegativeMode = "Y"
        If UserSecurityManager.USERSEC_PAYCTL.ImmediateFlag = "Y" Then
            Me.optSchedule.Checked = False
            Me.optImmediate.Checked = True
        Else
            Me.optImmediate.Checked = False
            Me.optSchedule.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' A single handler serves every menu and toolbar click and routes by the item's Name.
    ''' </summary>
    Private Sub CentralMenuClickHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmGridOutput.Click, tsmFindByEmployee.Click, tsbFindByEmployee.Click, tsbViewWarrantOnlineImage.Click, tsmViewWarrantOnlineImage.Click,
        tsmExit.Click, tsmCancelWarrant.Click, tsmShowStatus.Click, tsmPrintScreen.Click, tsbExit.Click, tsbGridOutput.Click, tsbPrintScreen.Click, tsbCancelWarrant.Click
        HandleMenuItemClick(sender, e)
    End Sub

    ''' <summary>
    ''' Routing tests name substrings in a fixed order, and the first match wins. For example,
    ''' "tsbCancelWarrant" fails the PrintScreen, GridOutput and Status tests and then matches
    ''' CancelWarrant. A new item name containing an earlier keyword would be captured by that
    ''' earlier branch.
    ''' </summary>
    Private Sub HandleMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)

        If sender IsNot Nothing Then
            Dim tsi As ToolStripItem = TryCast(sender, ToolStripItem)
            If tsi IsNot Nothing Then
                Dim sName As String = tsi.Name


                If sName.Contains("PrintScreen") Then
                    Call PrintForm(Me)
                ElseIf sName.Contains("GridOutput") Then
                    Call grdDetails.OutputGrid()

                ElseIf sName.Contains("Status") Then
                    Call TELTANORSystem.TELTANORNetBase.TELTANORGlobal.ShowStatus("Client server activity")
                ElseIf sName.Contains("CancelWarrant") Then
                    Call CancelPAYWarrant()
                ElseIf sName.Contains("ViewWarrant") Then
                    Call ViewWarrant()
                ElseIf sName.Contains("Exit") Then
                    Me.Close()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs only when image viewing is allowed and a record is loaded. It passes the district,
    ''' vendor and warrant numbers plus this window's handle, and whatever message comes back goes
    ''' to the status strip.
    ''' </summary>
    Private Sub ViewWarrant()
        If __CanViewWarrantOnlineImage Then
            If CurrWarrantRecord IsNot Nothing Then
                Dim sDi As String = CurrWarrantRecord.Value.DiNo
                Dim sVe As String = CurrWarrantRecord.Value.VeNo
                Dim sWNo As String = CurrWarrantRecord.Value.No

                Dim msg As String = ""
                Call WarrantManager.ViewPAYWarrant(sDi, sVe, sWNo, Me.Handle, msg)
                Call Me.DisplayStatus(msg)
            End If


        End If

    End Sub

    ''' <summary>
    ''' Builds the cancel parameters from the fiscal year, the warrant's date and year, and the
    ''' dialog input. It then checks the payroll master, sends the cancel request, and on success
    ''' updates the local record, the parent grid and this form.
    ''' </summary>
    Private Sub CancelPAYWarrant()
        If CurrWarrantRecord IsNot Nothing Then
            Dim msg As String = ""

            Dim parms As New WarrantManager.CancelPAYWarrantParms
            With parms
                .FiscalYear = getFullYear(CurrFY)
                .PAYWarrantDate = CurrWarrantRecord.Value.DatePaid
                .WarrantYear = getFullYear(CurrWarrantRecord.Value.YrNo)

                ' The dialog fills in the cancel date and description; the description is later
                ' written to the record and the parent grid.
                Call frmCancelPAYWarrantInfo.GetCancelPAYWarrantParms(parms)

                ' A zero cancel date ends the cancel with no server call and no status message.
                If isZeroDate(.CancelDateDate) Then
                    Exit Sub
                End If

                .WarrantDistrict = CurrDist
                .WarrantNo = CurrWarrantRecord.Value.No
                .LogonDistrict = UserDiNo
                .LogonYear = getFullYear(UserYear)
                ' CancelFlag "I" is the only value this form ever sends.
                .CancelFlag = "I" 'only one direction is currently supported. meaning cancel a check that WAS issued

            End With

            ' The lookup uses the last nine characters of the SSN; "abcdefghijk" becomes
            ' "cdefghijk", and a shorter string is used whole. A PpmSsn of 0 only adds a warning,
            ' and the cancel still proceeds.
            If GlobalServerCalls.GetPayrollMaster(_HRSocketProxy, CurrDist, Strings.Right(CurrWarrantRecord.Value.Ssn, 9)).PpmSsn = 0 Then
                msg = "ssn not found in the payroll master file.  "
                Call DisplayStatus("SSN not found in the payroll master file; save is continuing ...")
            End If

            ' The server's response text is appended after any warning, so the status strip and
            ' the message box show both.
            Dim response As WarrantManager.CancelPAYWarrantResponse = WarrantManager.CancelPAYWarrant(_MySocketProxy, parms)
            msg &= response.ToString()
            Call Me.DisplayStatus(msg)
            If response.IsOK Then
                MessageBox.Show(msg, "Cancel PAY Warrant", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, System.Drawing.ContentAlignment.TopLeft)
                ' Value is copied into a local, changed, and assigned back at the next step. The
                ' stored record then carries status C, the cancel date as DateStamp, and the
                ' dialog description.
                Dim warrantValue As TELTANORSystem.Databases.GLDSYS.WARRANT = CurrWarrantRecord.Value
                With warrantValue
                    .DateStamp = parms.CancelDateDate
                    .Desc = parms.Description
                    .Status = "C"

                End With
                CurrWarrantRecord.Value = warrantValue
                'update the results grid in parent

                Dim rowIx As Integer = _mainForm.CtrlPAYWarrantSearch.grdSearchResults.GetCurrentRow
                If rowIx >= 0 Then
                    With _mainForm.CtrlPAYWarrantSearch.grdSearchResults
                        .Rows.Item(rowIx).Tag = CurrWarrantRecord
                        Dim cStatus As Integer = .Columns.Item("colStatus").Index
                        Dim cCancelDate As Integer = .Columns.Item("colCancelDate").Index
                        Dim cDesc As Integer = .Columns.Item("colDescription").Index

                        .SetCellValue(cStatus, rowIx, "C")
                        .SetCellValue(cCancelDate, rowIx, GetDateInStandardTELTANORFomat(parms.CancelDateDate))
                        .SetCellValue(cDesc, rowIx, parms.Description)

                    End With

                End If

                Dim winMsg As String = "This warrant has been cancelled"
                ' This overload ignores its argument and reloads the whole form from the
                ' now-cancelled record and the server.
                Call DisplayData(winMsg)

                ' Disabling the button fires its EnabledChanged handler, which disables the
                ' matching menu item too.
                Me.tsbCancelWarrant.Enabled = False
                Me.tsmCancelWarrant.Enabled = False
                Me.tsmCancelWarrant.ToolTipText = winMsg
                Me.tsbCancelWarrant.ToolTipText = winMsg
            Else
                ' On failure the message box uses the exclamation icon. The tooltips are reset to
                ' their normal labels, so the command stays ready for another attempt.
                MessageBox.Show(msg, "Cancel PAY Warrant", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, "OK", "Yes", "No", "Cancel", "Abort", "Retry", "Ignore", 0, Nothing, System.Drawing.ContentAlignment.TopLeft)
                Me.tsmCancelWarrant.ToolTipText = ""
                Me.tsbCancelWarrant.ToolTipText = "Cancel Warrant [Ctrl+F8]"
            End If

        End If
    End Sub

    ''' <summary>
    ''' When a toolbar button's Enabled changes, this finds the menu item whose name is "tsm" plus
    ''' the button name after its first three characters, so "tsbCancelWarrant" maps to
    ''' "tsmCancelWarrant". It searches each top-level menu's drop-down, and entries whose cast
    ''' throws are skipped.
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbGridOutput.EnabledChanged,
        tsbCancelWarrant.EnabledChanged, tsbPrintScreen.EnabledChanged, tsbExit.EnabledChanged
        If sender IsNot Nothing Then
            ' The sender is taken to be a ToolStripButton whose name has a three-character prefix.
            Dim tsb As ToolStripButton = sender
            Dim sname As String = "tsm" & tsb.Name.Substring(3)
            Dim tsi As ToolStripMenuItem = Nothing
            For ix As Integer = 0 To Me.msMain.Items.Count - 1
                Try
                    tsi = CType(CType(Me.msMain.Items.Item(ix), ToolStripMenuItem).DropDownItems.Item(sname), ToolStripMenuItem)
                Catch ex As Exception
                    Continue For
                End Try

                If tsi IsNot Nothing Then
                    tsi.Enabled = tsb.Enabled
                End If
            Next
        End If
    End Sub


#End Region


#Region "Properties"
    Public ReadOnly Property SSManager() As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get

    End Property

    ''' <summary>
    ''' Set in the constructor from the main form's selected node. Its SecurityFlag gates Edit mode,
    ''' and its Name heads the caption.
    ''' </summary>
    Public Property MyLinkNode As LinkNode


    ''' <summary>
    ''' Besides storing the record, the setter reruns GetUsersec and decides the image commands:
    ''' enabled only when viewing is allowed, the warrant number is non-empty and an online image
    ''' exists. When viewing is not allowed, both commands are hidden.
    ''' </summary>
    Public Property CurrWarrantRecord() As WarrantRecord
        Get
            Return _currWarrantRecord
        End Get
        Set(ByVal value As WarrantRecord)
            _currWarrantRecord = value
            Call GetUsersec()
            If __CanViewWarrantOnlineImage Then
                If _currWarrantRecord IsNot Nothing AndAlso Format(_currWarrantRecord.Value.No, "") <> "" Then
                    Dim msg As String = ""
                    If WarrantManager.DoesPAYWarrantOnlineImageExist(Me.CurrWarrantRecord.Value.DiNo, Me.CurrWarrantRecord.Value.No, msg) Then
                        Me.tsmViewWarrantOnlineImage.Enabled = True
                        Me.tsbViewWarrantOnlineImage.Enabled = True
                    Else
                        Me.tsmViewWarrantOnlineImage.Enabled = False
                        Me.tsbViewWarrantOnlineImage.Enabled = False
                    End If
                Else
                    Me.tsmViewWarrantOnlineImage.Enabled = False
                    Me.tsbViewWarrantOnlineImage.Enabled = Me.tsmViewWarrantOnlineImage.Enabled
                End If
            Else
                Me.tsmViewWarrantOnlineImage.Visible = False
                Me.tsbViewWarrantOnlineImage.Visible = False
            End If
        End Set
    End Property


    Public Property CurrPAYAccountsRecords() As PAYAccountsRecords
        Get
            Return _currPAYAccountsRecords
        End Get
        Set(ByVal value As PAYAccountsRecords)
            _currPAYAccountsRecords = value
        End Set
    End Property


    ''' <summary>
    ''' The getter returns its value by assigning to the property name, which is VB's implicit
    ''' return variable.
    ''' </summary>
    Public Property CurrCaller As Object
        Get
            CurrCaller = _currCaller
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
        End Set
    End Property

    Public Property CurrFY() As String
        Get
            Return _currFY
        End Get
        Set(ByVal value As String)
            _currFY = value
        End Set
    End Property


    ''' <summary>
    ''' Each assignment reruns the grid's account setup and restyles the title header (Courier New
    ''' 9, left-aligned, no padding). When the value is Nothing, the district, the formatter setup
    ''' and the header text are not applied. DisplayData assigns it before any rows are added.
    ''' </summary>
    Public Property CurrGLDSYSDISTObject() As GlobalServerCalls.GLDSYSDistrict
        Get
            Return _currGLDSYSDistObject
        End Get
        Private Set(ByVal value As GlobalServerCalls.GLDSYSDistrict)
            _currGLDSYSDistObject = value
            Call Me.grdDetails.GlobalAccountClass.Setup()
            With Me.grdDetails
                .Columns.Item(Me.cAcctTitle).HeaderCell.Style.Font = New Font("Courier New", 9, FontStyle.Regular)
                .Columns.Item(Me.cAcctTitle).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns.Item(Me.cAcctTitle).HeaderCell.Style.Padding = CType(New PaddingConverter().ConvertFromString("0,0,0,0"), Padding)
                If value IsNot Nothing Then

                    .GlobalGLDSYSDistrict = value.Value
                    ' Configures acctDummy, which DisplayData then uses to format each account
                    ' class.
                    Call SetUpAccountClass(Me.acctDummy, value.Value, False)
                    .Columns.Item(Me.cAcctTitle).HeaderText = value.Value.AcctTitle
                End If

            End With


        End Set
    End Property

    Public Property CurrDWarrantAddressRecord() As D_WARRANT_ADDRRecord
        Get
            Return _currDWarrantAddressRecord
        End Get
        Set(ByVal value As D_WARRANT_ADDRRecord)
            _currDWarrantAddressRecord = value
        End Set
    End Property


    ''' <summary>
    ''' Set only by ShowForm(caller); it holds Nothing when the caller is not a Form.
    ''' </summary>
    Public Property CurrCallingForm() As Form
        Get
            Return _currCallingForm
        End Get
        Private Set(ByVal value As Form)
            _currCallingForm = value
        End Set
    End Property

#End Region

#Region "Methods"
    Public Sub ClearDirtyFlag() Implements IDataForm.ClearDirtyFlag
        Me.IsDirty = False
    End Sub

    ''' <summary>
    ''' Clears the identity, amount and status boxes, the detail grid and the status message.
    ''' DisplayData calls this first, so grid rows never accumulate between loads.
    ''' </summary>
    Public Sub ClearForm() Implements IDataForm.ClearForm
        With Me
            Call .txtAmount.Clear()


            Call .txtDate.Clear()
            Call .txtDistrict.Clear()
            Call .txtName.Clear()
            Call .txtStatus.Clear()
            Call .txtVendorNo.Clear()
            Call .txtWarrantNo.Clear()
            Call .qtbSSN.Clear()


            Call .grdDetails.ClearGrid()

            Call .DisplayStatus(Nothing)

        End With


    End Sub

    Public Sub CloseForm() Implements IDataForm.CloseForm
        Me.Close()
    End Sub

    ''' <summary>
    ''' The caller argument is not used; this just closes the form.
    ''' </summary>
    Public Sub CloseForm(ByVal caller As Object) Implements IDataForm.CloseForm
        Me.CloseForm()
    End Sub

    ''' <summary>
    ''' Exposes the current warrant record as the form's data object.
    ''' </summary>
    Public ReadOnly Property CurrDataObject() As Object
        Get
            Return Me.CurrWarrantRecord
        End Get
    End Property

    Public Function DeleteData() As Boolean Implements IDataForm.DeleteData

    End Function

    Public Function DeleteData(data As Object) As Boolean Implements IDataForm.DeleteData

    End Function

    ''' <summary>
    ''' Clears the form and picks the mode. With a record, it then fetches the district, the warrant
    ''' address and the account lines in that order under a wait message, fills the header boxes,
    ''' and finally adds one grid row per account.
    ''' </summary>
    Public Sub DisplayData() Implements IDataForm.DisplayData
        Me.ClearForm()

        Me.SetApplicableMode()

        If Me.CurrWarrantRecord IsNot Nothing Then

            ' The wait form is shown only if it is not already visible, and any error from showing
            ' it is ignored.
            frmWait.WaitMessage = "Retrieving district information..."
            Try
                If frmWait.Visible = False Then
                    frmWait.Show()
                End If
            Catch ex As Exception
            End Try

            ' The district code is passed as a fixed three-character, "0"-filled string with the
            ' full fiscal year. The assignment goes through the private setter, which restyles the
            ' grid.
            CurrGLDSYSDISTObject = GetGLDSYSDistrictObject(TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(CurrDist, 3, "0"c, False), getFullYear(CurrFY))

            frmWait.WaitMessage = "Retrieving warrant address information..."
            ' The address and account fetches share one key: district, fiscal year and warrant
            ' number.
            Me.CurrDWarrantAddressRecord = GetD_WARRANT_ADDR(_MySocketProxy, New D_WARRANT_ADDRESSSearchParms(CurrDist, Me.CurrFY, Me.CurrWarrantRecord.Value.No))

            frmWait.WaitMessage = "Retrieving PAY accounts information..."
            Me.CurrPAYAccountsRecords = GetPAYAccounts(_MySocketProxy, New PAYAccountsSearchParms(CurrDist, Me.CurrFY, Me.CurrWarrantRecord.Value.No))
            With Me
                .txtWarrantNo.Text = Me.CurrWarrantRecord.Value.No


                .qtbSSN.Text = GetMaskedSSN_GETEMX(CurrWarrantRecord)

                ' The vendor box reads "VeNo/address number" and falls back to "00" without an
                ' address record; vendor 1234 with address 02 gives "1234/02".
                Dim vendStr As String = Me.CurrWarrantRecord.Value.VeNo
                If Me.CurrDWarrantAddressRecord IsNot Nothing Then
                    vendStr &= "/" & Me.CurrDWarrantAddressRecord.Value.VeAddrNo
                Else
                    vendStr &= "/" & "00"
                End If

                .txtVendorNo.Text = vendStr

                .txtName.Text = Trim(CurrWarrantRecord.Value.Name)

                .txtAddress.Text = Me.getVendorAddressFromDwarrantAddress

                ' vendStr is reused to build "DiNo-district name", or a placeholder name when no
                ' district was fetched.
                vendStr = Me.CurrWarrantRecord.Value.DiNo
                If Me.CurrGLDSYSDISTObject IsNot Nothing Then
                    vendStr &= "-" & Trim(CurrGLDSYSDISTObject.Value.Name)
                Else
                    vendStr &= "-" & "<Name not available>"
                End If

                .txtDistrict.Text = vendStr

                ' When the fiscal year is blank, the warrant's own year is shown instead.
                If Trim(Me.CurrFY) = "" Then
                    .txtFY.Text = getFullYear(Me.CurrWarrantRecord.Value.YrNo)
                Else
                    .txtFY.Text = getFullYear(Me.CurrFY)
                End If

                .txtDate.Text = GetDateInStandardTELTANORFomat(Me.CurrWarrantRecord.Value.DatePaid)
                .txtActionDate.Text = GetDateInStandardTELTANORFomat(Me.CurrWarrantRecord.Value.DateStamp)

                .txtStatus.Text = ucWarrantSearch.GetStatusDescFromCode(CurrWarrantRecord.Value.Status)
                .txtActionDesc.Text = Trim(Me.CurrWarrantRecord.Value.Desc)
                ' The amount uses "#,##0.00" with a dollar sign, so 1234.5 displays as
                ' "$1,234.50".
                .txtAmount.Text = "$" & FormatNumericString(CurrWarrantRecord.Value.Amount, "#,##0.00")

                Me.Text = "Cancel PAY Warrants (Warrant #" & .txtWarrantNo.Text & ")"
            End With
            Try
                frmWait.Close()
            Catch ex As Exception
            End Try


            ' Rows are added only when at least one account record came back. The formatter is set
            ' up again here before rows are written.
            If CurrPAYAccountsRecords IsNot Nothing AndAlso CurrPAYAccountsRecords.PAYAccounts IsNot Nothing AndAlso CurrPAYAccountsRecords.PAYAccounts.Length >= 1 Then
                If CurrGLDSYSDISTObject IsNot Nothing Then
                    Call SetUpAccountClass(Me.acctDummy, CurrGLDSYSDISTObject.Value, False)
                End If
                With Me.grdDetails
                    Dim acctDisplay As String = ""

                    Dim ix As Integer = 0

                    ' After ClearGrid, each AddRow is taken to land at index ix, which counts from
                    ' 0 alongside the loop.
                    For Each rec As PAYAccountsRecord In Me.CurrPAYAccountsRecords.PAYAccounts
                        Call .AddRow()


                        ' The raw account class goes into ClipText, and the formatted Text is what
                        ' gets written into the title cell.
                        Me.acctDummy.ClipText = rec.Value.Acctclass
                        Call .SetCellValue(Me.cAcctTitle, ix, Me.acctDummy.Text)


                        acctDisplay = "$" & FormatNumericString(rec.Value.Amount, "#,##0.00")

                        Call .SetCellValue(Me.cAmount, ix, acctDisplay)
                        Call .SetCellValue(Me.cLiabFlag, ix, rec.Value.LiabFlag)
                        ' Grid dates use ToShortDateString, which follows the current culture
                        ' rather than the standard format used for the header dates.
                        Call .SetCellValue(Me.cDatePaid, ix, rec.Value.DatePaid.ToShortDateString)
                        Call .SetCellValue(Me.cActualDataPaid, ix, rec.Value.ActualDatePaid.ToShortDateString)
                        Call .SetCellValue(Me.cDateUsed, ix, rec.Value.DateUsed.ToShortDateString)

                        ix += 1

                    Next


                End With

            End If

        End If
    End Sub

    ''' <summary>
    ''' Puts each non-blank address line on its own line, then builds "City, State Zip" on the last
    ''' line. With a city but no state, the trailing ", " is swapped for a space, so "Austin" plus
    ''' zip "78701" gives "Austin 78701". It returns Nothing when there is no address record.
    ''' </summary>
    Private Function getVendorAddressFromDwarrantAddress() As String
        Dim valu As New StringBuilder
        With valu
            If Me.CurrDWarrantAddressRecord IsNot Nothing Then
                If Not String.IsNullOrEmpty(Trim(Me.CurrDWarrantAddressRecord.Value.VeAddr1)) Then
                    Call .AppendLine(Me.CurrDWarrantAddressRecord.Value.VeAddr1.Trim)
                End If

                If Not String.IsNullOrEmpty(Trim(Me.CurrDWarrantAddressRecord.Value.VeAddr2)) Then
                    Call .AppendLine(Me.CurrDWarrantAddressRecord.Value.VeAddr2.Trim)
                End If

                If Not String.IsNullOrEmpty(Trim(Me.CurrDWarrantAddressRecord.Value.VeAddr3)) Then
                    Call .AppendLine(Me.CurrDWarrantAddressRecord.Value.VeAddr3.Trim)
                End If

                If Not String.IsNullOrEmpty(Trim(Me.CurrDWarrantAddressRecord.Value.VeCity)) Then
                    Call .Append(Me.CurrDWarrantAddressRecord.Value.VeCity.Trim)
                    Call .Append(", ")
                End If

                If Not String.IsNullOrEmpty(Trim(Me.CurrDWarrantAddressRecord.Value.VeState)) Then
                    Call .Append(Me.CurrDWarrantAddressRecord.Value.VeState.Trim)
                    Call .Append(" ")
                ElseIf Not String.IsNullOrEmpty(Trim(Me.CurrDWarrantAddressRecord.Value.VeCity)) Then
                    Try
                        ' When the state is empty, this drops the trailing ", " left after the
                        ' city.
                        .Remove(.Length - 2, 2)
                        Call .Append(" ")
                    Catch ex As Exception
                    End Try
                End If

                If Not String.IsNullOrEmpty(Trim(Me.CurrDWarrantAddressRecord.Value.VeZip)) Then
                    Call .Append(Me.CurrDWarrantAddressRecord.Value.VeZip.Trim)
                End If
            Else
                valu = Nothing
            End If

        End With
        getVendorAddressFromDwarrantAddress = If(valu Is Nothing, Nothing, valu.ToString)

    End Function

    ''' <summary>
    ''' The data argument is not used; this reloads from the current record.
    ''' </summary>
    Public Sub DisplayData(data As Object) Implements IDataForm.DisplayData

        Me.DisplayData()


    End Sub

    ''' <summary>
    ''' The mode is set before loading, but DisplayData recomputes it through SetApplicableMode.
    ''' </summary>
    Public Sub DisplayData(data As Object, mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE) Implements IDataForm.DisplayData
        Me.Mode = mode
        Me.DisplayData()
    End Sub

    ''' <summary>
    ''' Messages are dropped until the status strip manager exists; Nothing clears the message.
    ''' </summary>
    Public Sub DisplayStatus(msg As String) Implements IDataForm.DisplayStatus
        If _SSManager IsNot Nothing Then
            Me.SSManager.setStatusMessage(msg)
        End If
    End Sub

    Public Sub GetData() Implements IDataForm.GetData

    End Sub

    Public Sub GetData(parms As Object) Implements IDataForm.GetData

    End Sub


    Public Property HatchColor As System.Drawing.Color
        Get

        End Get
        Set(value As System.Drawing.Color)

        End Set
    End Property

    ''' <summary>
    ''' Returns the warrant number and requires a record to be loaded.
    ''' </summary>
    Public ReadOnly Property ID As String
        Get
            Return Me.CurrWarrantRecord.Value.No
        End Get
    End Property

    Public Property IsDirty As Boolean
        Get
            Return _isDirty
        End Get
        Set(value As Boolean)
            _isDirty = value
        End Set
    End Property

    ''' <summary>
    ''' Every assignment goes through SetFormMode, which updates the status strip and, for any mode
    ''' other than NotYetDefined, reruns GetUsersec.
    ''' </summary>
    Public Property Mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE
        Get
            Return _mode
        End Get
        Set(value As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
            _mode = value
            Call SetFormMode(value)
        End Set
    End Property

    Public Function SaveData() As Boolean Implements IDataForm.SaveData

    End Function

    Public Function SaveData(ByVal data As Object) As Boolean Implements IDataForm.SaveData

    End Function

    Public Sub SetDirtyFlag() Implements IDataForm.SetDirtyFlag
        Me.IsDirty = True
    End Sub

    Public Sub SetFormMode() Implements IDataForm.SetFormMode
        Me.SetFormMode(Me.Mode)
    End Sub

    ''' <summary>
    ''' The mode panel shows the enum name with "Mode" removed, so a member named "EditMode" would
    ''' read "Edit".
    ''' </summary>
    Public Sub SetFormMode(ByVal theMode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE) Implements IDataForm.SetFormMode
        Me.SSManager.DataAccessModePanel.Text = Replace(theMode.ToString, "Mode", "")
        If theMode <> TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE.NotYetDefined Then
            GetUsersec()
        End If

    End Sub

#Region "Events inherited from IDataForm"
    Public Event DataFormClosed As IDataForm.DataFormClosedEventHandler Implements IDataForm.DataFormClosed
    Public Event DataFormClosing As IDataForm.DataFormClosingEventHandler Implements IDataForm.DataFormClosing
    Public Event DataFormShown As IDataForm.DataFormShownEventHandler Implements IDataForm.DataFormShown
    Public Event DataObjectChanged As IDataForm.DataObjectChangedEventHandler Implements IDataForm.DataObjectChanged
#End Region
    ''' <summary>
    ''' Shows the form modally. When the caller is a Form, it becomes the owner and is recorded as
    ''' CurrCallingForm.
    ''' </summary>
    Public Sub ShowForm(caller As Object) Implements IDataForm.ShowForm
        Dim hostForm As Form = TryCast(caller, Form)
        If hostForm IsNot Nothing Then

            Me.CurrCallingForm = hostForm
            Me.ShowDialog(hostForm)
        Else
            Me.CurrCallingForm = Nothing
            Me.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Unlike the one-argument overload, this shows the form modelessly, stores the caller, and
    ''' leaves CurrCallingForm unchanged.
    ''' </summary>
    Public Sub ShowForm(caller As Object, mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE) Implements IDataForm.ShowForm
        Me.CurrCaller = caller
        Me.Mode = mode
        Me.Show()
    End Sub
    Public Function ValidateData() As Boolean Implements IDataForm.ValidateData

    End Function
    Public Function ValidateData(ByVal data As Object) As Boolean Implements IDataForm.ValidateData

    End Function
#End Region

End Class
