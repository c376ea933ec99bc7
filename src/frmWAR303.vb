#Region " IMPORTS "
Option Infer On
Option Strict On
Imports TELTANORSystem
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
#End Region

#Region "Namespace"
#End Region

#Region "frmWAR303"
Public Class frmWAR303
    Inherits VirtualReportForm

#Region "  Constants  "
    ' #Job Cmd.cbl
    Private Const CMD As String = "11"

    'PARAMETER " #Opt.cbl
    Private Const OPT As String = "00"

    ' #SITE.cbl
    Private Const STATUS As String = "00"
#End Region

#Region " Member Variables "

    Private _caller As Object
    Private _currReportReqParms As WAR303RequestParms
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse
    ''' <summary>
    ''' Starts at the picker's zero date, the value ValidateData treats as no date entered.
    ''' </summary>
    Private _currOutStandingDate As Date = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
    Private _currWarrantType As String = Nothing
    Private _SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
    ''' <summary>
    ''' This is the one preset object read by LoadPresets and written by SavePresets and
    ''' ClearPresets.
    ''' </summary>
    Private ReadOnly _currPresets As WarrantPresets.WAR303Presets = WarrantPresets.DefaultWarrantPresets.WAR303
#End Region

#Region " Constructors "
    Sub New(ByVal caller As Object, ByVal referenceNode As LinkNode, ByVal reportReq As ReportRequest)

        ' This call is required by the Windows Form Designer.
        MyBase.New(caller, referenceNode, reportReq)
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PerformStartupChores()
    End Sub

    Sub New(ByVal caller As Object, ByVal reportReq As ReportRequest)

        ' This call is required by the Windows Form Designer.
        MyBase.New(caller, reportReq)
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PerformStartupChores()
    End Sub
#End Region

#Region " Startup Chores "

    ''' <summary>
    ''' The order here matters. The status strip manager has to exist before SSManager or
    ''' DisplayStatus is used. The warrant types must be loaded before LoadPresets selects one by
    ''' tag. Dates are cleared first so a zero preset date leaves the field empty.
    ''' </summary>
    Private Sub PerformStartupChores()
        SetupToolbarAndMenus()
        _SSManager = New TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager(Me)
        ChangeDatePickerStyle(Me, TELTANOREnumerations.TELTANORDatePickerStyle.Boxed)
        SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.ModeReport, TELTANOREnumerations.DATA_FORM_MODE.MODE_EDIT)
        ClearDatesOnForm(Me)
        PopulateWarrantTypes()

        LoadPresets()
    End Sub

#End Region

#Region " Preset "
    ''' <summary>
    ''' Reads the retain flag, date and type from the preset object. This runs at startup and again
    ''' when the user retrieves a preset.
    ''' </summary>
    Private Sub LoadPresets()
        With CurrPresets
            If .RetainPresets Then
                Me.tsmRetainParameters.Checked = True
            Else
                Me.tsmRetainParameters.Checked = False
            End If

            ' A zero preset date is skipped, so the field keeps the cleared value from startup.
            If Not isZeroDate(.OADate) Then
                Me.qdtOutstanding.Value = .OADate
            End If
            ' The type is picked by its tag, the same value SavePresets stores and the request
            ' sends.
            SelectItemByTag(Me.cmbWarrantType, .WType)
        End With
    End Sub

    ''' <summary>
    ''' Stores the on-screen date and type into the preset object. Nothing is validated here, so
    ''' empty values can be saved.
    ''' </summary>
    Private Sub SavePresets()
        With CurrPresets
            .OADate = Me.qdtOutstanding.DateOnScreen
            .WType = CStr(GetSelectedListItemTag(Me.cmbWarrantType))
        End With
    End Sub

    Private Sub ClearPresets()
        CurrPresets.ClearPreset()
    End Sub
#End Region

#Region " Class Routines "
    ''' <summary>
    ''' Each tag is the one-character warrant type code placed in the request. The -1 index leaves
    ''' no type chosen, so the user has to pick one.
    ''' </summary>
    Private Sub PopulateWarrantTypes()
        With Me.cmbWarrantType
            .Clear()
            .AddItem("1 - APY", "1")
            .AddItem("2 - PAY", "2")
            .AddItem("3 - ALL", "3")
            ' ValidateData rejects this empty selection.
            .SelectedIndex = -1
        End With
    End Sub

    ' Submit report request
    Private Sub SubmitJob(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Submitting runs synchronously, and the button is turned off for that time. SaveData's
        ' own status message then replaces the wait message.
        Me.tsbSubmitJob.Enabled = False
        DisplayStatus("Submitting report. Please wait...")
        SaveData()
        Me.tsbSubmitJob.Enabled = True
    End Sub

    ' Populate toolbar with icons
    Private Sub SetupToolbarAndMenus()
        ' Setup toolstrip buttons

        Me.tsbSaveReportPreset.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
        ' The tooltip texts repeat the shortcut keys set in the designer, so they have to be
        ' updated by hand when a shortcut changes.
        Me.tsbSaveReportPreset.ToolTipText = "Save report preset [Ctrl+A]"
        Me.tsbRetrieveReportPreset.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap()
        Me.tsbRetrieveReportPreset.ToolTipText = "Retrieve report preset [Ctrl+T]"
        Me.tsbPrintScreen.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        Me.tsbPrintScreen.ToolTipText = "Print screen [F11]"
        Me.tsbUndoChanges.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap()
        Me.tsbUndoChanges.ToolTipText = "Undo changes [Ctrl+U]"
        Me.tsbReset.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap()
        Me.tsbReset.ToolTipText = "Reset back to defaults [Ctrl+R]"
        Me.tsbSubmitJob.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap()
        Me.tsbSubmitJob.ToolTipText = "Submit job [Ctrl+S]"

        ' Setup menu item icons
        Me.tsmSaveReportPreset.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
        Me.tsmRetrieveReportPreset.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap()
        Me.tsmPrintScreen.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        Me.tsmUndoChanges.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap()
        Me.tsmReset.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap()
        Me.tsmSubmitJob.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap()
    End Sub
#End Region

#Region " Overrides "

    '--------------------------------------------------------------------------------------------------
    'Name:       ClearForm
    'Purpose:    Clears all data fields on the form
    '--------------------------------------------------------------------------------------------------
    '5/25/2011  Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Sub ClearForm()
        ' Errors while clearing are swallowed so a partly cleared form never raises an error to
        ' the user.
        Try
            Me.qdtOutstanding.ClearDate()
            Me.cmbWarrantType.SelectedIndex = -1
        Catch ex As Exception

        End Try
    End Sub


    '--------------------------------------------------------------------------------------------------
    'Name:       closeForm
    'Purpose:    Closes the form. Calls the interface version
    '--------------------------------------------------------------------------------------------------
    '7/22/2008  Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Sub CloseForm()
        Me.Close()
    End Sub


    '--------------------------------------------------------------------------------------------------
    'Name:       closeForm	  (Unused)
    'Purpose:    Closes the form for this Data Entry form
    '			  This is an interface implementation
    '			  We send back a boolean to indicate a problem with closing our form. True if data saved
    '			  or data does not need to be saved (sender wants to close any way so it can save,
    '			  delete, leave as is) False otherwise. This gives the entity calling this form the
    '			  opportunity to decide what to do when this form won't close (for example in the case
    '			  where data needs to be saved and the form does not want to close).
    '--------------------------------------------------------------------------------------------------
    '7/22/2008	 Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Sub CloseForm(ByVal caller As Object)
        ' The caller argument is ignored, and the form always closes.
        Me.Close()
    End Sub


    '--------------------------------------------------------------------------------------------------
    'Name:       deleteData   (Unused)
    'Purpose:    deletes the current record
    '			   We send back a boolean to indicate a problem with closing our form. True if data saved
    '			   or data does not need to be saved (sender wants to close any way so it can save,
    '			   delete, leave as is) False otherwise. This gives the entity calling this form the
    '			   opportunity to decide what to do when this form won't close (for example in the case
    '			   where data needs to be saved and the form does not want to close).
    '--------------------------------------------------------------------------------------------------
    '7/22/2008	 Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Function DeleteData() As Boolean

    End Function


    '--------------------------------------------------------------------------------------------------
    'Name:       deleteData (Unused)
    'Purpose:    deletes the record
    '			   This is an interface implementation
    '            data is some kind of value, or structure that is used to pass data. This routine casts it to
    '            the proper type and assigns it to a class level variable.
    '			   We send back a boolean to indicate a problem with closing our form. True if data saved
    '			   or data does not need to be saved (sender wants to close any way so it can save,
    '			   delete, leave as is) False otherwise. This gives the entity calling this form the
    '			   opportunity to decide what to do when this form won't close (for example in the case
    '			   where data needs to be saved and the form does not want to close).
    '--------------------------------------------------------------------------------------------------
    '7/22/2008	Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Function DeleteData(ByVal data As Object) As Boolean

    End Function


    '--------------------------------------------------------------------------------------------------
    'Name:       displayData (Unused)
    'Purpose:
    '--------------------------------------------------------------------------------------------------
    '7/22/2008	 Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Sub DisplayData()

    End Sub


    '--------------------------------------------------------------------------------------------------
    'Name:       displayData (Unused)
    'Purpose:
    '--------------------------------------------------------------------------------------------------
    '7/22/2008	 Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Sub DisplayData(ByVal data As Object)

    End Sub


    '--------------------------------------------------------------------------------------------------
    'Name:       displayData (Unused)
    'Purpose:
    '--------------------------------------------------------------------------------------------------
    '7/22/2008  Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Sub DisplayData(ByVal data As Object, ByVal mode As TELTANOREnumerations.DATA_FORM_MODE)

    End Sub


    '--------------------------------------------------------------------------------------------------
    'Name:       displayStatus
    'Purpose:
    '--------------------------------------------------------------------------------------------------
    '2/18/2005  Added Comments
    '--------------------------------------------------------------------------------------------------
    Overrides Sub DisplayStatus(ByVal msg As String)
        SSManager.setStatusMessage(msg)
    End Sub


    '--------------------------------------------------------------------------------------------------
    'Name:       getData
    'Purpose:
    '--------------------------------------------------------------------------------------------------
    '7/22/2008  Initial creation 
    '--------------------------------------------------------------------------------------------------
    Overrides Sub GetData()
        CurrOutStandingDate = Me.qdtOutstanding.DateOnScreen
        CurrWarrantType = CStr(GetSelectedListItemTag(Me.cmbWarrantType))
    End Sub


    '--------------------------------------------------------------------------------------------------
    'Name:       getData (Unused)
    'Purpose:
    '--------------------------------------------------------------------------------------------------
    '7/22/2008	  Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Sub GetData(ByVal parms As Object)
        ' The argument is ignored. This reads the same screen values as the parameterless version.
        GetData()
    End Sub


    '--------------------------------------------------------------------------------------------------
    'Name:       HatchColor
    'Purpose:    Sets the background color of the hatch panel
    '--------------------------------------------------------------------------------------------------
    '7/22/2008  Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Property HatchColor() As Color


    '--------------------------------------------------------------------------------------------------
    'Name:       saveData
    'Purpose:
    '--------------------------------------------------------------------------------------------------
    '3/7/2007   Added comments
    '            Sends the request to the server
    '--------------------------------------------------------------------------------------------------
    Overrides Function SaveData() As Boolean
        ' ValidateData calls GetData. The request below depends on that to fill
        ' CurrOutStandingDate and CurrWarrantType from the screen.
        If Not ValidateData() Then Return False

        ' District and fiscal year come from the signed-in user's session values, not from this
        ' form.
        Dim req As New WAR303RequestParms(Dist:=TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo, _
                                       FY:=TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear, _
                                       osDate:=CurrOutStandingDate, _
                                       warrantType:=CurrWarrantType)

        ' The response is stored whether or not it succeeded, so View job script can still show a
        ' failed job.
        CurrReportRequestResponse = ReportLauncher.RequestReport(EntryPoint._MySocketProxy, req, CMD, OPT, STATUS)
        DisplayStatus(CurrReportRequestResponse.ToString)
        ' The caller gets False both for invalid input and for a request the server did not
        ' accept.
        Return CurrReportRequestResponse.IsOK
    End Function


    '--------------------------------------------------------------------------------------------------
    'Name:       saveData (Unused)
    'Purpose:
    '--------------------------------------------------------------------------------------------------
    '7/22/2008	 Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Function SaveData(ByVal data As Object) As Boolean
        ' The data argument is ignored, and the request is built from the screen.
        Return SaveData()
    End Function


    '--------------------------------------------------------------------------------------------------
    'Name:       setFormMode (Unused)
    'Purpose:
    '--------------------------------------------------------------------------------------------------
    '7/22/2008  Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Sub SetFormMode()

    End Sub


    '--------------------------------------------------------------------------------------------------
    'Name:       setFormMode (Unused)
    'Purpose:
    '--------------------------------------------------------------------------------------------------
    '7/22/2008	 Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Sub SetFormMode(ByVal mode As TELTANOREnumerations.DATA_FORM_MODE)

    End Sub


    '--------------------------------------------------------------------------------------------------
    'Name:       validateData
    'Purpose:    Checks the record prior to saving to determine if the user has entered valid data.
    '--------------------------------------------------------------------------------------------------
    '7/22/2008  Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Function ValidateData() As Boolean
        ' Copies the screen into the Curr properties before checking them, so validation and the
        ' request always see the same values.
        GetData()

        'We must have a outstanding date
        If isZeroDate(CurrOutStandingDate) Then
            DisplayStatus("Please enter the outstanding date")
            ' Focus goes to the picker's text box, because the date is typed there.
            Me.qdtOutstanding.MaskedTB.Focus()
            Return False
        End If

        ' This catches the no-selection state that PopulateWarrantTypes and ClearForm leave behind
        ' with SelectedIndex = -1.
        If String.IsNullOrEmpty(CurrWarrantType) Then
            DisplayStatus("Please select a Warrant type")
            Me.cmbWarrantType.Focus()
            Return False
        End If

        Return True
    End Function


    '--------------------------------------------------------------------------------------------------
    'Name:       validateData  (Unused)
    'Purpose:    Checks the record prior to saving to determine if the user has entered valid data.
    '--------------------------------------------------------------------------------------------------
    '7/22/2008	  Initial creation
    '--------------------------------------------------------------------------------------------------
    Overrides Function ValidateData(ByVal data As Object) As Boolean
        ' The data argument is ignored, and the screen fields are validated.
        Return ValidateData()
    End Function
#End Region

#Region " Properties "
    'Holds the current Presets
    Friend ReadOnly Property CurrPresets() As WarrantPresets.WAR303Presets
        Get
            Return _currPresets
        End Get
    End Property


    ' Last response returned from a jobsend
    Public Property CurrReportRequestResponse() As ReportLauncher.ReportRequestResponse
        Get
            Return _currReportRequestResponse
        End Get
        Set(ByVal value As ReportLauncher.ReportRequestResponse)
            _currReportRequestResponse = value
        End Set
    End Property


    Public Property CurrOutStandingDate() As Date
        Get
            Return _currOutStandingDate
        End Get
        Private Set(ByVal value As Date)
            _currOutStandingDate = value
        End Set
    End Property

    Public Property CurrWarrantType() As String
        Get
            Return _currWarrantType
        End Get
        Private Set(ByVal value As String)
            _currWarrantType = value
        End Set
    End Property


    Public Property Caller() As Object
        Get
            Return _caller
        End Get

        Private Set(ByVal value As Object)
            _caller = value
        End Set
    End Property


    Public ReadOnly Property SSManager() As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property


    '--------------------------------------------------------------------------------------------------
    'Name:       CurrReportReqParms
    'Purpose:    Contains the report request submission parms
    '--------------------------------------------------------------------------------------------------
    '3/7/2007  Initial creation.
    '--------------------------------------------------------------------------------------------------
    Public Property CurrReportReqParms() As WAR303RequestParms
        Get
            Return _currReportReqParms
        End Get
        Private Set(ByVal value As WAR303RequestParms)
            _currReportReqParms = value
        End Set
    End Property
#End Region

#Region " Events "
    ''' <summary>
    ''' Dispatch goes by the sender's Name, not by the object, so renaming a control breaks its
    ''' action without any compile error. The first matching Case wins, and Contains is
    ''' case-sensitive. That is why "Preset" inside the preset item names never matches "Reset".
    ''' </summary>
    Private Sub CentralClickHandler(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSaveReportPreset.Click, tsbRetrieveReportPreset.Click, tsbPrintScreen.Click, tsbUndoChanges.Click, tsbReset.Click, tsbSubmitJob.Click, tsmClearOnExit.Click, tsmRetainParameters.Click, tsmClose.Click, tsmRetrieveReportPreset.Click, tsmPrintScreen.Click, tsmUndoChanges.Click, tsmReset.Click, tsmSubmitJob.Click, tsmSaveReportPreset.Click, tsmShowStatus.Click, tsmViewJobScript.Click
        If sender Is Nothing Then Exit Sub
        Dim mn As ToolStripItem = TryCast(sender, ToolStripItem)
        If mn IsNot Nothing Then
            Select Case True
                ' Any new item with "Submit" in its name will also run a job, because this Case is
                ' tested first.
                Case mn.Name.Contains("Submit") : SubmitJob(sender, e)
                Case mn.Name.Contains("Status") : TELTANORNetBase.TELTANORGlobal.ShowStatus("Client server activity")
                Case mn.Name.Contains("JobScript")
                    ' Job script info only exists after a submit has returned a response.
                    If Not CurrReportRequestResponse Is Nothing Then
                        frmJobScriptViewer.DisplayJobScript(Me, CurrReportRequestResponse.JobNumber, CurrReportRequestResponse.JobScriptInfo)
                    Else
                        MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "No job")
                    End If
                Case mn.Name.Contains("Retain")
                    ' The menu items are toggled by hand here, since CheckOnClick is not set.
                    ' Retain and Clear on exit are kept mutually exclusive, and RetainPresets
                    ' always mirrors the Retain check in both branches.
                    Me.tsmRetainParameters.Checked = Not Me.tsmRetainParameters.Checked
                    If Me.tsmRetainParameters.Checked Then
                        Me.tsmClearOnExit.Checked = False
                    End If
                    CurrPresets.RetainPresets = Me.tsmRetainParameters.Checked
                Case mn.Name.Contains("ClearOnExit")
                    Me.tsmClearOnExit.Checked = Not Me.tsmClearOnExit.Checked
                    If Me.tsmClearOnExit.Checked Then
                        Me.tsmRetainParameters.Checked = False
                    End If
                    CurrPresets.RetainPresets = Me.tsmRetainParameters.Checked
                ' Clear on exit is unchecked first so a preset the user just saved is not wiped
                ' when the form closes.
                Case mn.Name.Contains("SaveReportPreset") : tsmClearOnExit.Checked = False : SavePresets()
                Case mn.Name.Contains("RetrieveReportPreset") : LoadPresets()
                Case mn.Name.Contains("Print") : PrintForm(Me)
                ' Undo and Reset both only blank the fields. Neither one reloads the presets.
                Case mn.Name.Contains("Undo") : ClearForm()
                Case mn.Name.Contains("Reset") : ClearForm()
                Case mn.Name.Contains("Close") : Me.CloseForm(Me)
            End Select
        End If
    End Sub

    Private Sub CentralEnabledChangedHandler(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSaveReportPreset.EnabledChanged, tsbRetrieveReportPreset.EnabledChanged, tsbPrintScreen.EnabledChanged, tsbUndoChanges.EnabledChanged, tsbReset.EnabledChanged, tsbSubmitJob.EnabledChanged
        If sender Is Nothing Then Exit Sub

        Dim tbtn As ToolStripButton = CType(sender, ToolStripButton)
        ' The menu item is found by swapping the three-character "tsb" prefix for "tsm". Each
        ' button therefore needs a menu item with the identical suffix, or its enabled state is
        ' not mirrored.
        Dim menuName As String = "tsm" & tbtn.Name.Substring(3)
        Dim mn As ToolStripMenuItem = Nothing

        For cntr As Integer = 0 To Me.MenuStrip1.Items.Count - 1
            Try
                ' The string indexer on DropDownItems returns Nothing when no item has that name.
                ' A top-level item that is not a ToolStripMenuItem makes the cast throw, and that
                ' menu is skipped.
                mn = CType(CType(Me.MenuStrip1.Items(cntr), ToolStripMenuItem).DropDownItems(menuName), ToolStripMenuItem)
            Catch ex As Exception
                Continue For
            End Try

            If mn IsNot Nothing Then
                ' Because of this, disabling tsbSubmitJob also disables tsmSubmitJob, so the
                ' Ctrl+S shortcut is blocked while a submit is running.
                mn.Enabled = tbtn.Enabled
            End If
        Next
    End Sub

    Private Sub tsMain_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain.MouseEnter
        Try
            Me.tsMain.Focus()
        Catch ex As Exception

        End Try
    End Sub

    '--------------------------------------------------------------------------------------------------
    'Name:       frmWAR303_FormClosing
    'Purpose:    Cleaning up
    '--------------------------------------------------------------------------------------------------
    '5/25/2011  Initial creation
    '--------------------------------------------------------------------------------------------------
    Private Sub frmWAR303_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saving runs before clearing. If both flags were ever set at once, the clear would win.
        If CurrPresets.RetainPresets Then
            SavePresets()
        End If

        If Me.tsmClearOnExit.Checked Then
            ClearPresets()
        End If
    End Sub

    Private Sub frmWAR303_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' KeyPreview is on, so any key typed in any field clears the status message.
            DisplayStatus(Nothing)
        Catch ex As Exception

        End Try
    End Sub


#End Region

    Public Class WAR303RequestParms
        Implements IReportRequestParms
        Public Shared ReadOnly SIZE As Integer = 4000

        Private _dist As String
        Private _FY As String
        Private _siteNumber As String = "0000"
        Private _streamFile As String = "WAR303ST.!PJSCH.!PACT"
        Private _outStandingDate As Date = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
        Private _warrantType As String = Nothing
        ''' <summary>
        ''' The filler length is tied to the widths of the fields before it. If a field width
        ''' changes, this value must change with it to keep the record at SIZE.
        ''' </summary>
        Private _rfu As String = Space(3952)

        ''' <summary>
        ''' Being private stops a request from being built without the date, type and user values.
        ''' </summary>
        Private Sub New()
            'Don't want to keep this
        End Sub

        ''' <summary>
        ''' The site number defaults to "0000" and is used unpadded, so any value passed in must be
        ''' four characters.
        ''' </summary>
        Public Sub New(ByVal dist As String, ByVal fy As String, ByVal osDate As Date, ByVal warrantType As String, Optional ByVal siteNumber As String = "0000")
            Me.Dist = dist
            Me.FY = fy
            Me.OutStandingDate = osDate
            Me.WarrantType = warrantType
            Me.SiteNumber = siteNumber
        End Sub

        ''' <summary>
        ''' Builds one fixed-position record, and the server reads each field by its offset.
        ''' Assuming a four-digit year and a six-character date, the fields take 3 + 4 + 4 + 30 + 6
        ''' + 1 = 48 characters, and the 3952-space filler brings the total to SIZE = 4000. SIZE is
        ''' only the builder's starting capacity, so nothing here enforces that length.
        ''' </summary>
        Public Overloads Function ToString() As String Implements IReportRequestParms.ToString
            Dim sb As New System.Text.StringBuilder(SIZE)
            ' Dist is forced to three characters with '0' fill, so a short district value still
            ' lands at a fixed width.
            sb.Append(TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(Dist, 3, "0"c, False))
            sb.Append(getFullYear(FY))
            ' SiteNumber is not padded, so anything other than four characters moves the date and
            ' type fields.
            sb.Append(SiteNumber)
            ' StreamFile is forced to 30 characters with space fill.
            sb.Append(TELTANORSystem.TELTANORNetBase.CoreRoutines.GetFixedLengthString(StreamFile, 30, " "c, True))
            sb.Append(getMMDDYYDateFromDate(OutStandingDate))
            ' WarrantType is appended as-is, so it must be exactly one character, as the combo
            ' tags "1", "2" and "3" are. A Nothing value appends nothing, which makes the record
            ' one character short.
            sb.Append(WarrantType)
            sb.Append(_rfu)
            Return sb.ToString
        End Function

        Public Property Dist() As String
            Get
                Return _dist
            End Get
            Set(ByVal value As String)
                _dist = value
            End Set
        End Property

        Public Property FY() As String
            Get
                Return _FY
            End Get
            Set(ByVal value As String)
                _FY = value
            End Set
        End Property

        Public Property OutStandingDate() As Date
            Get
                Return _outStandingDate
            End Get
            Set(ByVal value As Date)
                _outStandingDate = value
            End Set
        End Property

        Public Property SiteNumber() As String
            Get
                Return _siteNumber
            End Get
            Set(ByVal value As String)
                _siteNumber = value
            End Set
        End Property

        Public Property StreamFile() As String
            Get
                Return _streamFile
            End Get
            Set(ByVal value As String)
                _streamFile = value
            End Set
        End Property

        Public Property WarrantType() As String
            Get
                Return _warrantType
            End Get
            Set(ByVal value As String)
                _warrantType = value
            End Set
        End Property


    End Class

End Class
#End Region

#Region "Class End"
#End Region
