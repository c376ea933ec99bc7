' Shows one accounts-payable warrant and lets the user cancel it. The shown data covers the
' warrant header, the vendor address, the district name and the account detail lines. The host
' builds the form with a district, a fiscal year and a warrant record, then calls DisplayData.
' DisplayData clears the form, picks read-only or update mode, fetches the district object, the
' warrant address and the account records through server calls, and fills the text boxes and grid.
' Setting Mode runs SetFormMode, which updates the status strip and turns the Cancel button on or
' off. A successful CancelWarrant updates the record and the main form's search grid row, then
' redisplays.
#Region "Imports...."

Imports GlobalServerCalls
Imports TELTANORSystem
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.Databases
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

#End Region


''' <summary>
''' Implements IDataForm, so host code can drive this form through the shared interface members,
''' such as DisplayData, ShowForm and CloseForm, without knowing its concrete type.
''' </summary>
Public Class frmWARAPC
    Implements IDataForm

    Public Event DataFormClosed As IDataForm.DataFormClosedEventHandler Implements IDataForm.DataFormClosed
    Public Event DataFormClosing As IDataForm.DataFormClosingEventHandler Implements IDataForm.DataFormClosing

    Public Event DataFormShown As IDataForm.DataFormShownEventHandler Implements IDataForm.DataFormShown

    Public Event DataObjectChanged As IDataForm.DataObjectChangedEventHandler Implements IDataForm.DataObjectChanged

    ''' <summary>
    ''' Taken from the main form's selected node when the form is built. Its Name goes into the
    ''' caption, and its SecurityFlag must be "W" for the form to leave read-only mode.
    ''' </summary>
    Public Property MyLinkNode As LinkNode

    ''' <summary>
    ''' The order matters here. Controls must exist before MyLinkNode is read, and MyLinkNode must
    ''' be set before PerformStartupChores, because that method tests SecurityFlag and may set Mode.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MyLinkNode = _mainForm.SelectedNode
        PerformStartupChores()

    End Sub
    ''' <summary>
    ''' Chains to the default constructor first, so the status strip manager and toolbar items
    ''' already exist. The CurrWarrantRecord setter touches those items when it enables or disables
    ''' the online-image items.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal dist As String, ByVal fy As String, ByVal warrantRec As WarrantManager.WarrantRecord)

        Me.New() 'calls the default constructor
        Me.CurrCaller = caller
        Me.CurrDist = dist
        Me.CurrFY = fy
        Me.CurrWarrantRecord = warrantRec

        'Ua_acct_class_lookup' files don't have these columns (rclass, dicd etc) in them 
        Me.acctDummy.AllowLookUp = False
    End Sub
    ''' <summary>
    ''' Rebuilds the caption on every repaint, so it always carries the warrant number currently in
    ''' txtWarrantNo, which DisplayData fills.
    ''' </summary>
    Private Sub frmWARAPC_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim msg = Me.MyLinkNode.Name & " (Warrant #" & txtWarrantNo.Text & ")"

        SetupFormCaption(Me, msg, TELTANORClass.UserDiNo & " - " & TELTANORClass.UserDiName, "TELTANOR/OASIS")
    End Sub
    ''' <summary>
    ''' Checks are ordered from most to least restrictive. User security overrides everything, then
    ''' a missing record or a non-"W" node forces read-only, and only then does the warrant status
    ''' decide.
    ''' </summary>
    Private Sub SetApplicableMode()

        If UserSecurityManager.USERSEC_WARAPC.IsReadonly Then
            Me.Mode = DATA_FORM_MODE.READ_ONLY_MODE
            Exit Sub
        End If
        If Me.CurrWarrantRecord Is Nothing _
        OrElse Me.MyLinkNode.SecurityFlag <> "W" Then
            Me.Mode = DATA_FORM_MODE.READ_ONLY_MODE
            Exit Sub
        End If

        ' String.Contains on a literal works as a membership test on one-letter codes. For
        ' example, status "S" gives UPDATE_MODE, "V" with a non-zero paid date gives UPDATE_MODE,
        ' and "C" falls through to READ_ONLY_MODE. An empty status string is also contained, so it
        ' yields UPDATE_MODE.
        If "OS".Contains(Me.CurrWarrantRecord.Value.Status) Then

            Me.Mode = DATA_FORM_MODE.UPDATE_MODE

        ElseIf "V".Contains(Me.CurrWarrantRecord.Value.Status) _
        AndAlso Not isZeroDate(Me.CurrWarrantRecord.Value.DatePaid) Then

            Me.Mode = DATA_FORM_MODE.UPDATE_MODE

        Else

            Me.Mode = DATA_FORM_MODE.READ_ONLY_MODE

        End If

    End Sub

    ''' <summary>
    ''' The status strip manager is created before anything that sets Mode. The Mode setter calls
    ''' SetFormMode, which writes to _SSManager.DataAccessModePanel.
    ''' </summary>
    Private Sub PerformStartupChores()

        SetupToolbarAndMenus()

        _SSManager = New TELTANORStatusStripManager(Me)

        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.CalendarFlat)

        SSManager.SetUpStatusStrips(True, _
                                 True, True, _
                                 False, True, _
                                 False, True, _
                                 True, True, TELTANORStatusStripMode.Read_Write_Mode, _
                                 DATA_FORM_MODE.UPDATE_MODE)

        'clear all 'date' textboxes
        ClearDatesOnForm(Me)

        ' Column 3 holds the dollar amount strings that DisplayData writes, so its header is
        ' aligned right with zero padding to sit over them.
        Me.grdDetails.Columns(3).HeaderCell.Style.Padding = CType((New PaddingConverter).ConvertFromString("0,0,0,0"), Padding)
        Me.grdDetails.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        If MyLinkNode.SecurityFlag <> "W" Then 'not in Write mode?
            Me.Mode = DATA_FORM_MODE.READ_ONLY_MODE
        End If

        ' The online-image items are hidden at startup. The CurrWarrantRecord setter afterwards
        ' changes only their Enabled state, except when the image feature flag is off.
        Me.tsbViewWarrantOnlineImage.Visible = False
        Me.tsmViewWarrantOnlineImage.Visible = False
    End Sub
    ''' <summary>
    ''' Each toolbar button and its matching menu item get the same icon. The view-image button
    ''' copies the menu item's image, and its tooltip is the menu text plus the shortcut display
    ''' string in brackets.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()

        Me.tsmExit.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        Me.tsbExit.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        Me.tsbCancelWarrant.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
        Me.tsbCancelWarrant.ToolTipText = "Cancel Warrant [Ctrl+F8]"
        Me.tsmCancelWarrant.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap

        Me.tsbPrintScreen.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrintScreen.ToolTipText = "Print screen [F11]"
        Me.tsmPrintScreen.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        Me.tsmGridOutput.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        Me.tsbGridOutput.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

        Me.tsmViewWarrantOnlineImage.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDOC24").ToBitmap
        Me.tsbViewWarrantOnlineImage.Image = Me.tsmViewWarrantOnlineImage.Image
        Me.tsbViewWarrantOnlineImage.ToolTipText = Me.tsmViewWarrantOnlineImage.Text & _
                                           " [" & Me.tsmViewWarrantOnlineImage.ShortcutKeyDisplayString & "]"
    End Sub

    ''' <summary>
    ''' A single handler serves both the menu items and the toolbar buttons. The action is chosen
    ''' from the control name, not from the instance.
    ''' </summary>
    Private Sub CentralMenuClickHandler(ByVal sender As Object, ByVal e As EventArgs) _
    Handles tsmExit.Click, tsmPrintScreen.Click, _
            tsmShowStatus.Click, tsmCancelWarrant.Click, _
              tsbCancelWarrant.Click, tsbExit.Click, _
             tsmGridOutput.Click, tsbGridOutput.Click, tsbPrintScreen.Click, _
             tsbViewWarrantOnlineImage.Click, tsmViewWarrantOnlineImage.Click

        HandleMenuItemClick(sender, e)
    End Sub
    ''' <summary>
    ''' Dispatch tests substrings of the item name in order, and the first match wins. For example,
    ''' "tsbPrintScreen" prints the form, "tsmShowStatus" shows client–server activity, and
    ''' "tsbExit" closes. Senders that are not ToolStripItems are ignored.
    ''' </summary>
    Private Sub HandleMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)

        If sender Is Nothing Then Exit Sub
        Dim item = TryCast(sender, ToolStripItem)
        If item Is Nothing Then Exit Sub
        Dim itemName = item.Name
        If itemName.Contains("PrintScreen") Then
            PrintForm(Me)
        ElseIf itemName.Contains("GridOutput") Then
            Me.grdDetails.OutputGrid()
        ElseIf itemName.Contains("Status") Then

            'displaying client server activity 
            TELTANORGlobal.ShowStatus("Client server activity")

        ElseIf itemName.Contains("CancelWarrant") Then
            CancelWarrant()
        ElseIf itemName.Contains("ViewWarrant") Then
            ViewWarrant()
        ElseIf itemName.Contains("Exit") Then
            Me.Close()
        End If
    End Sub
    Private Sub ViewWarrant()

        ' Does nothing unless the online-image feature is enabled and a warrant record is loaded.
        If __CanViewWarrantOnlineImage = False OrElse Me.CurrWarrantRecord Is Nothing Then Exit Sub

        Dim Dist = Me.CurrWarrantRecord.Value.DiNo
        Dim VeNo = Me.CurrWarrantRecord.Value.VeNo
        Dim WarrantNo = Me.CurrWarrantRecord.Value.No
        Dim msg = String.Empty

        ' The msg variable is passed in, and whatever it holds afterwards is shown on the status
        ' strip.
        WarrantManager.ViewAPYWarrant(Dist, VeNo, WarrantNo, Me.Handle, msg)

        DisplayStatus(msg)

    End Sub
    ''' <summary>
    ''' Cancelling needs a loaded record. The dialog supplies the cancel date and description, and
    ''' the server call does the actual cancellation.
    ''' </summary>
    Private Sub CancelWarrant()
        If Me.CurrWarrantRecord Is Nothing Then Exit Sub

        Dim parms As New WarrantManager.CancelWarrantParms
        With parms
            .LogonDist = UserDiNo
            .LogonYear = getFullYear(UserYear)
            .FY = Me.CurrFY
            .WarrantDate = Me.CurrWarrantRecord.Value.DatePaid

            ' The dialog fills the shared parms structure. The logon district, logon year, fiscal
            ' year and warrant date are seeded first so the dialog can use them.
            frmCancelWarrantInfo.GetCancelWarrantParms(parms)

            'user cancels process 
            If isZeroDate(.CancelDate) Then Exit Sub

            .Dist = Me.CurrDist
            .WarrantNo = Me.CurrWarrantRecord.Value.No
            .CashTransferFlag = False
        End With
        ' The result's text goes to the status strip whether or not the call succeeded. Local
        ' state changes only when IsOK is true.
        Dim ret = WarrantManager.CancelWarrant(_MySocketProxy, parms)

        DisplayStatus(ret.ToString)
        If ret.IsOK Then

            Dim rec = Me.CurrWarrantRecord.Value       'the structure copy
            rec.DateStamp = parms.CancelDate
            rec.Desc = parms.CancelDesc
            rec.Status = "C"
            ' Assigning through the property reruns its setter, so the online-image items are
            ' re-evaluated for the changed record.
            Me.CurrWarrantRecord.Value = rec           'copy back changes

            'update grid in search ctrl  "grdSearchResults"
            Dim idx = _mainForm.CtrlWarrantSearch.grdSearchResults.GetCurrentRow
            If idx >= 0 Then
                With _mainForm.CtrlWarrantSearch.grdSearchResults

                    ' The row's Tag is refreshed so that reopening the warrant from the search
                    ' grid yields the cancelled record, not the stale one.
                    .Rows(idx).Tag = Me.CurrWarrantRecord

                    Dim col1 = .Columns("colStatus").Index()
                    Dim col2 = .Columns("colCancelDate").Index()
                    Dim col3 = .Columns("colDescription").Index()

                    .SetCellValue(col1, idx, "C")
                    .SetCellValue(col2, idx, GetDateInStandardTELTANORFomat(parms.CancelDate))
                    .SetCellValue(col3, idx, parms.CancelDesc)
                End With
            End If

            ' Redisplaying clears the form and re-runs SetApplicableMode. Status "C" now leads to
            ' read-only mode, which disables the Cancel button.
            Me.DisplayData()
        End If

    End Sub
    ''' <summary>
    ''' Mirrors each toolbar button's Enabled state onto the menu item with the same suffix, for
    ''' example tsbCancelWarrant to tsmCancelWarrant.
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(ByVal sender As Object, ByVal e As EventArgs) _
    Handles tsbPrintScreen.EnabledChanged, tsbGridOutput.EnabledChanged, tsbCancelWarrant.EnabledChanged, tsbExit.EnabledChanged
        If sender Is Nothing Then Exit Sub

        Dim tsb = DirectCast(sender, ToolStripButton)
        Dim objName = "tsm" & tsb.Name.Substring(3)

        Dim tsm As ToolStripMenuItem = Nothing

        For i As Integer = 0 To msMain.Items.Count - 1 Step 1
            Try
                ' Looks for the item by name in each top-level menu's drop-down. Top-level items
                ' that are not ToolStripMenuItems fail the DirectCast and are skipped by the
                ' Catch.
                tsm = DirectCast(DirectCast(msMain.Items(i), ToolStripMenuItem).DropDownItems(objName), System.Windows.Forms.ToolStripMenuItem)
            Catch ex As Exception
                Continue For
            End Try
            ' The drop-down collection's string indexer returns Nothing when no item has that
            ' name, so menus without the item leave nothing to update.
            If tsm IsNot Nothing Then
                tsm.Enabled = tsb.Enabled
            End If
        Next

    End Sub

#Region "Private member variables..."
    Private _SSManager As TELTANORStatusStripManager
    ''' <summary>
    ''' A nullable structure, hence the Is Nothing tests and the .Value access throughout the form.
    ''' </summary>
    Private _currWarrantRecord As WarrantManager.WarrantRecord
    Private _currAPYAccountsRecords As WarrantManager.APYAccountsRecords
    Private _currDWarrantAddressRecord As WarrantManager.D_WARRANT_ADDRRecord
    Private _currGLDSYSDistObject As GlobalServerCalls.GLDSYSDistrict
    Private _currCallingForm As Form

#End Region

#Region "Public properties..."
    Public ReadOnly Property SSManager() As TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property

    ''' <summary>
    ''' The setter also keeps the online-image items in step with the record. It hides them when the
    ''' feature flag is off, disables them when there is no record or the warrant number formats to
    ''' an empty string, and otherwise enables them only if the server reports an image exists.
    ''' </summary>
    Public Property CurrWarrantRecord As WarrantManager.WarrantRecord
        Get
            Return _currWarrantRecord
        End Get
        Set(ByVal value As WarrantManager.WarrantRecord)
            _currWarrantRecord = value

            If __CanViewWarrantOnlineImage = False Then
                Me.tsmViewWarrantOnlineImage.Visible = False
                Me.tsbViewWarrantOnlineImage.Visible = False
                Exit Property
            End If

            If _currWarrantRecord Is Nothing OrElse Format(_currWarrantRecord.Value.No, "") = "" Then
                Me.tsmViewWarrantOnlineImage.Enabled = False
                Me.tsbViewWarrantOnlineImage.Enabled = Me.tsmViewWarrantOnlineImage.Enabled
                Exit Property
            End If

            Dim msg = ""
            If WarrantManager.DoesAPYWarrantOnlineImageExist(Me.CurrWarrantRecord.Value.DiNo, _
                                                             Me.CurrWarrantRecord.Value.No, msg) Then
                Me.tsmViewWarrantOnlineImage.Enabled = True
                Me.tsbViewWarrantOnlineImage.Enabled = True
            Else
                Me.tsmViewWarrantOnlineImage.Enabled = False
                Me.tsbViewWarrantOnlineImage.Enabled = False
            End If
        End Set
    End Property
    Public Property CurrAPYAccountsRecords As WarrantManager.APYAccountsRecords
        Get
            Return _currAPYAccountsRecords
        End Get
        Set(ByVal value As WarrantManager.APYAccountsRecords)
            _currAPYAccountsRecords = value
        End Set
    End Property

    Public Property CurrCaller() As Object

    Public Property CurrDist() As String
    Public Property CurrFY() As String
    ''' <summary>
    ''' Private setter, so the value comes only from DisplayData's server lookup.
    ''' </summary>
    Public Property CurrGLDSYSDISTObject As GlobalServerCalls.GLDSYSDistrict
        Get
            Return _currGLDSYSDistObject
        End Get
        Private Set(ByVal value As GlobalServerCalls.GLDSYSDistrict)
            _currGLDSYSDistObject = value
        End Set
    End Property
    Public Property CurrDWarrantAddressRecord As WarrantManager.D_WARRANT_ADDRRecord
        Get
            Return _currDWarrantAddressRecord
        End Get
        Set(ByVal value As WarrantManager.D_WARRANT_ADDRRecord)
            _currDWarrantAddressRecord = value
        End Set
    End Property
    ''' <summary>
    ''' Private setter, so the value comes only from ShowForm, which records the owning form when
    ''' the caller is a Form.
    ''' </summary>
    Public Property CurrCallingForm As Form
        Get
            Return _currCallingForm
        End Get
        Private Set(ByVal value As Form)
            _currCallingForm = value
        End Set
    End Property

#End Region

#Region "Methods...."

    Public Sub ClearDirtyFlag() Implements IDataForm.ClearDirtyFlag
        IsDirty = False
    End Sub

    ''' <summary>
    ''' Resets these text boxes, empties the grid and blanks the status message. txtAddress, txtFY,
    ''' txtActionDate and txtActionDesc are written later by DisplayData.
    ''' </summary>
    Public Sub ClearForm() Implements IDataForm.ClearForm
        txtAmount.Clear()
        txtDate.Clear()
        txtDistrict.Clear()
        txtName.Clear()
        txtStatus.Clear()

        txtVendorNo.Clear()
        txtWarrantNo.Clear()
        grdDetails.ClearGrid()
        DisplayStatus(Nothing)
    End Sub

    Public Sub CloseForm() Implements IDataForm.CloseForm
        Me.Close()
    End Sub

    ''' <summary>
    ''' The caller argument is not used. Both overloads end in Me.Close.
    ''' </summary>
    Public Sub CloseForm(ByVal caller As Object) Implements IDataForm.CloseForm
        Me.CloseForm()
    End Sub

    Public ReadOnly Property CurrDataObject() As Object
        Get
            Return (Me.CurrWarrantRecord)
        End Get
    End Property

    Public Function DeleteData() As Boolean Implements IDataForm.DeleteData

    End Function

    Public Function DeleteData(ByVal data As Object) As Boolean Implements IDataForm.DeleteData

    End Function

    ''' <summary>
    ''' The order matters here. Clearing comes first so old rows are not appended to, and the mode
    ''' is set before the null check, so an empty record still leaves the form read-only. The server
    ''' fetches then run under the wait form before any field is filled.
    ''' </summary>
    Public Sub DisplayData() Implements IDataForm.DisplayData

        ClearForm()

        SetApplicableMode()

        If Me.CurrWarrantRecord Is Nothing Then Exit Sub
        frmWait.WaitMessage = "Retrieving district information..."
        ' Showing the wait form is wrapped so that any failure to show it does not stop the data
        ' load.
        Try
            If frmWait.Visible = False Then
                frmWait.Show()
            End If
        Catch ex As Exception
        End Try

        ' The district code is made a fixed length of three with '0' as fill, and the fiscal year
        ' is expanded to a full year before the district lookup.
        Me.CurrGLDSYSDISTObject = modGlobal.GetGLDSYSDistrictObject(CoreRoutines.GetFixedLengthString(Me.CurrDist, 3, "0"c, False), getFullYear(CurrFY))

        frmWait.WaitMessage = "Retrieving warrant address information..."

        ' The address and account lookups are both keyed by district, fiscal year and warrant
        ' number. Either may return Nothing, and the code below handles that.
        Me.CurrDWarrantAddressRecord = WarrantManager.GetD_WARRANT_ADDR(_MySocketProxy, _
                                                                        New WarrantManager.D_WARRANT_ADDRESSSearchParms( _
                                                                                            Me.CurrDist, Me.CurrFY, Me.CurrWarrantRecord.Value.No))

        frmWait.WaitMessage = "Retrieving APY accounts information..."
        Me.CurrAPYAccountsRecords = WarrantManager.GetAPYAccounts(_MySocketProxy, _
                                                                  New WarrantManager.APYAccountsSearchParms( _
                                                                              Me.CurrDist, Me.CurrFY, Me.CurrWarrantRecord.Value.No))

        txtWarrantNo.Text = Me.CurrWarrantRecord.Value.No
        Dim vendorNo As String = Me.CurrWarrantRecord.Value.VeNo
        ' For example, vendor number "123" with address number "01" shows "123/01". Without an
        ' address record it shows "123/00".
        If Me.CurrDWarrantAddressRecord IsNot Nothing Then
            vendorNo &= "/" & Me.CurrDWarrantAddressRecord.Value.VeAddrNo
        Else
            vendorNo &= "/00"
        End If
        txtVendorNo.Text = vendorNo
        txtName.Text = Trim(Me.CurrWarrantRecord.Value.Name)
        txtAddress.Text = getVendorAddressFromDwarrantAddress()


        ' The vendorNo variable is reused here for the district text. For example, district "007"
        ' with name "Main" shows "007-Main", or "007-<Name not available>" when the district
        ' lookup failed.
        vendorNo = Me.CurrWarrantRecord.Value.DiNo

        If Me.CurrGLDSYSDISTObject IsNot Nothing Then
            vendorNo &= "-" & Trim(Me.CurrGLDSYSDISTObject.Value.Name)
        Else
            vendorNo &= "-" & "<Name not available>"
        End If

        txtDistrict.Text = vendorNo
        txtFY.Text = modGlobal.getFullYear(CurrFY)

        txtDate.Text = GetDateInStandardTELTANORFomat(Me.CurrWarrantRecord.Value.DatePaid)

        txtActionDate.Text = GetDateInStandardTELTANORFomat(Me.CurrWarrantRecord.Value.DateStamp)

        txtStatus.Text = ucWarrantSearch.GetStatusDescFromCode(Me.CurrWarrantRecord.Value.Status)

        txtActionDesc.Text = Trim(Me.CurrWarrantRecord.Value.Desc)

        ' The amount is formatted with the pattern #,##0.00 and a dollar prefix, so 1234.5 becomes
        ' "$1,234.50".
        txtAmount.Text = "$" & FormatNumericString(Me.CurrWarrantRecord.Value.Amount, "#,##0.00")
        Me.Text = "Cancel APY Warrants (Warrant #" & txtWarrantNo.Text & ")"

        Try
            frmWait.Close()
        Catch ex As Exception
        End Try

        'setting the 'Account' column header here
        Try
            ' The account column header takes the district's account title. If the district object
            ' is missing, the exception is swallowed and the designer's header stays.
            Me.grdDetails.Columns(2).HeaderText = CurrGLDSYSDISTObject.Value.AcctTitle
        Catch ex As Exception
        End Try

        'loading grdDetails
        If Me.CurrAPYAccountsRecords IsNot Nothing AndAlso _
                            Me.CurrAPYAccountsRecords.APYAccounts IsNot Nothing AndAlso _
                                Me.CurrAPYAccountsRecords.APYAccounts.Length >= 1 Then

            ' acctDummy works as a formatter. It is configured from the district's account class
            ' settings, then for each row the raw class goes into ClipText and its Text is read
            ' back as the display value.
            If Me.CurrGLDSYSDISTObject IsNot Nothing Then
                SetUpAccountClass(Me.acctDummy, Me.CurrGLDSYSDISTObject.Value, True)
            End If

            'Ua_acct_class_lookup' files don't have these columns (rclass, dicd etc) in them 
            Me.acctDummy.AllowLookUp = False


            ' The variable i tracks the index of the row just added. This relies on ClearForm
            ' having emptied the grid so the rows start at zero.
            Dim i = 0
            For Each rec In Me.CurrAPYAccountsRecords.APYAccounts

                grdDetails.AddRow()
                ' refkey is built here but then overwritten with the amount string before it is
                ' used.
                Dim refkey = rec.Value.RefType & Space(1) & rec.Value.RefNo

                grdDetails.SetCellValue(0, i, rec.Value.RefType)
                grdDetails.SetCellValue(1, i, rec.Value.RefNo)

                acctDummy.ClipText = rec.Value.Acctclass
                grdDetails.SetCellValue(2, i, acctDummy.Text)

                refkey = "$" & FormatNumericString(rec.Value.Amount, "#,##0.00")
                grdDetails.SetCellValue(3, i, refkey)

                grdDetails.SetCellValue(4, i, rec.Value.InvNo)
                grdDetails.SetCellValue(5, i, GetDateInStandardTELTANORFomat(rec.Value.DatePaid))
                grdDetails.SetCellValue(6, i, rec.Value.LiabFlag)
                grdDetails.SetCellValue(7, i, rec.Value.UtFlag)
                grdDetails.SetCellValue(8, i, rec.Value.Aa1099Flag)

                i += 1
            Next
        End If

    End Sub
    ''' <summary>
    ''' Builds a multi-line address from the non-blank address lines, followed by a "City, State
    ''' Zip" line. It returns Nothing when there is no address record.
    ''' </summary>
    Private Function getVendorAddressFromDwarrantAddress() As String
        Dim sb As New System.Text.StringBuilder

        With sb
            If Me.CurrDWarrantAddressRecord Is Nothing Then
                Return Nothing
            End If

            'line 1
            If Not String.IsNullOrEmpty(Trim(Me.CurrDWarrantAddressRecord.Value.VeAddr1)) Then
                .AppendLine(Me.CurrDWarrantAddressRecord.Value.VeAddr1.Trim)
            End If

            'line 2
            If Not String.IsNullOrEmpty(Trim(Me.CurrDWarrantAddressRecord.Value.VeAddr2)) Then
                .AppendLine(Me.CurrDWarrantAddressRecord.Value.VeAddr2.Trim)
            End If

            'line 3
            If Not String.IsNullOrEmpty(Trim(Me.CurrDWarrantAddressRecord.Value.VeAddr3)) Then
                .AppendLine(Me.CurrDWarrantAddressRecord.Value.VeAddr3.Trim)
            End If

            'line 4
            If Not String.IsNullOrEmpty(Trim(Me.CurrDWarrantAddressRecord.Value.VeCity)) Then
                .Append(Me.CurrDWarrantAddressRecord.Value.VeCity.Trim)
                .Append(", ")
            End If
            ' With no state, the trailing ", " after the city is removed, so city X with zip Z
            ' gives "X Z".
            If Not String.IsNullOrEmpty(Trim(Me.CurrDWarrantAddressRecord.Value.VeState)) Then
                .Append(Me.CurrDWarrantAddressRecord.Value.VeState.Trim)
                .Append(" ")
            ElseIf Not String.IsNullOrEmpty(Trim(Me.CurrDWarrantAddressRecord.Value.VeCity)) Then
                ' Removing the last two characters drops the ", " that was appended after the
                ' city. The Try guards against a builder shorter than two characters.
                Try
                    .Remove(.Length - 2, 2)
                    .Append(" ")
                Catch ex As Exception
                End Try
            End If
            If Not String.IsNullOrEmpty(Trim(Me.CurrDWarrantAddressRecord.Value.VeZip)) Then
                .Append(Me.CurrDWarrantAddressRecord.Value.VeZip.Trim)
            End If
        End With
        Return sb.ToString
    End Function

    Public Sub DisplayData(ByVal data As Object) Implements IDataForm.DisplayData

        DisplayData()

    End Sub

    ''' <summary>
    ''' The passed mode is applied first, but DisplayData calls SetApplicableMode, which replaces it
    ''' with the mode derived from security and warrant status.
    ''' </summary>
    Public Sub DisplayData(ByVal data As Object, ByVal mode As TELTANOREnumerations.DATA_FORM_MODE) Implements IDataForm.DisplayData

        Me.Mode = mode

        DisplayData()

    End Sub

    ''' <summary>
    ''' Routes every status message, including Nothing from ClearForm, to the status strip manager's
    ''' message panel.
    ''' </summary>
    Public Sub DisplayStatus(ByVal msg As String) Implements IDataForm.DisplayStatus
        Me.SSManager.setStatusMessage(msg)
    End Sub

    Public Sub GetData() Implements IDataForm.GetData

    End Sub

    Public Sub GetData(ByVal parms As Object) Implements IDataForm.GetData

    End Sub

    Public Property HatchColor() As System.Drawing.Color
        Get
        End Get
        Set(ByVal value As System.Drawing.Color)
        End Set
    End Property

    ''' <summary>
    ''' Requires a loaded record, because reading .Value of an empty nullable structure throws.
    ''' </summary>
    Public ReadOnly Property ID() As String
        Get
            Return CurrWarrantRecord.Value.No
        End Get
    End Property

    Dim _isDirty As Boolean
    Public Property IsDirty() As Boolean
        Get
            Return _isDirty
        End Get
        Set(ByVal value As Boolean)
            _isDirty = value
        End Set
    End Property

    ''' <summary>
    ''' Starts read-only, so the form grants update rights only after SetApplicableMode or an
    ''' explicit mode assignment.
    ''' </summary>
    Dim _mode As DATA_FORM_MODE = DATA_FORM_MODE.READ_ONLY_MODE

    ''' <summary>
    ''' The setter immediately pushes the value into SetFormMode. Mode therefore must not be
    ''' assigned before PerformStartupChores creates the status strip manager.
    ''' </summary>
    Public Property Mode() As TELTANOREnumerations.DATA_FORM_MODE
        Get
            Return _mode
        End Get
        Set(ByVal value As TELTANOREnumerations.DATA_FORM_MODE)
            _mode = value

            SetFormMode(value)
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
        SetFormMode(Me.Mode)
    End Sub

    Public Sub SetFormMode(ByVal theMode As TELTANOREnumerations.DATA_FORM_MODE) Implements IDataForm.SetFormMode

        ' The access-mode panel shows the enum name after the Replace of "Mode".
        _SSManager.DataAccessModePanel.Text = Replace(theMode.ToString, "Mode", "")

        'ie not read-only 
        Me.tsbCancelWarrant.Enabled = theMode <> DATA_FORM_MODE.READ_ONLY_MODE
    End Sub

    ''' <summary>
    ''' A Form caller becomes the owner of a modal dialog. Any other caller gets a modal dialog with
    ''' no owner, and CurrCallingForm is cleared.
    ''' </summary>
    Public Sub ShowForm(ByVal caller As Object) Implements IDataForm.ShowForm
        Dim myForm = TryCast(caller, Form)
        If myForm IsNot Nothing Then
            Me.CurrCallingForm = myForm
            ShowDialog(myForm)
        Else
            CurrCallingForm = Nothing
            ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Unlike the single-argument overload, this one shows the form modeless and records both the
    ''' caller and the requested mode.
    ''' </summary>
    Public Sub ShowForm(ByVal caller As Object, ByVal mode As TELTANOREnumerations.DATA_FORM_MODE) Implements IDataForm.ShowForm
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
