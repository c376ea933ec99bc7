' Collects a date type (issue or entered date), a starting and ending date and a
' print-district-totals flag, checks them, and sends them as one fixed-length text record to
' ReportLauncher.RequestReport. A submit click goes through CentralClickHandler to SubmitJob and
' SaveData. SaveData calls ValidateData, which first runs GetData to copy the controls into the
' Curr* properties. SaveData then builds a WAR410RequestParms from those values plus the user's
' district and year, and its ToString output is the record sent. The response is kept for the
' job-script viewer. A shared WAR410 presets object fills the form at startup, is written by the
' save-preset command or on close when retained, and is cleared on close when clear-on-exit is
' checked.
Imports Microsoft.Win32
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports System.Drawing.Printing
Imports System.Text
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Public Class frmWAR410
    Inherits VirtualReportForm
    ''' <summary>
    ''' These three codes go with every request from this form, alongside the parameter record, in
    ''' the call to ReportLauncher.RequestReport.
    ''' </summary>
    Const CMD As String = "11"
    Const OPT As String = "00"
    Const STATUS As String = "00"


#Region "Form-Specific Private Utility Classes"

    ''' <summary>
    ''' Holds one request's values and turns them into the record layout in ToString; the values are
    ''' stored exactly as given, and any padding happens only during serialization.
    ''' </summary>
    Public Class WAR410RequestParms
        Implements IReportRequestParms

        ''' <summary>
        ''' Used only as the StringBuilder's starting capacity in ToString; the record's length
        ''' comes from the fields actually appended, not from this value.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = 4000
        Private _dist As String
        Private _FY As String
        ''' <summary>
        ''' Appended without padding, so a site value that is not four characters long would shift
        ''' every field after it; SaveData never passes a site, so this default is what gets sent.
        ''' </summary>
        Private _siteNumber As String = "0000"
        ''' <summary>
        ''' No constructor parameter sets this; ToString forces it to 30 characters with space fill.
        ''' </summary>
        Private _streamFile As String = "WAR410ST.!PJSCH.!PACT"
        Private _printDistTotals As Boolean = False
        Private _startDate As Date = TELTANORDateTimePicker.ZERO_DATE
        Private _endDate As Date = TELTANORDateTimePicker.ZERO_DATE
        Private _selectBy As String = Nothing
        ''' <summary>
        ''' Filler of 3945 spaces appended after all the real fields.
        ''' </summary>
        Private _rfu As String = Space(3945)

        ''' <summary>
        ''' Private so that a request can't be built without its district, year, dates and date
        ''' type.
        ''' </summary>
        Private Sub New()
            'shouldn't be available to be used
        End Sub

        ''' <summary>
        ''' Assigns through the property setters, which only store the values; nothing here pads,
        ''' trims or checks them.
        ''' </summary>
        Public Sub New(dist As String, fy As String, printDistTotals As Boolean, startDate As Date, endDate As Date, selectBy As String, Optional siteNumber As String = "0000")
            Me.Dist = dist
            Me.FY = fy
            Me.PrintDistTotals = printDistTotals
            Me.StartDate = startDate
            Me.EndDate = endDate
            Me.SelectBy = selectBy
            Me.SiteNumber = siteNumber
        End Sub

        'Display the Parameters.
        Public Function ToString() As String Implements IReportRequestParms.ToString
            ' The append order below defines the record layout, so reordering fields or changing a
            ' width moves every later field.
            Dim sb As StringBuilder = New StringBuilder(SIZE)
            ' District is forced to three characters using '0' as the fill character.
            sb.Append(GetFixedLengthString(Dist, 3, "0"c, False)) 'Dist
            sb.Append(getFullYear(FY)) 'FY
            sb.Append(SiteNumber) 'Site number
            sb.Append(GetFixedLengthString(StreamFile, 30, " "c, True)) 'Stream file
            sb.Append(BooleanToHPYesNo(PrintDistTotals, False)) 'Print dist totals
            ' Appended as is; ValidateData rejects an empty date type before a request is built,
            ' so from this form it is "I" or "E".
            sb.Append(SelectBy) 'Select by
            ' Both dates are written through the same MMDDYY helper, so each date takes the same
            ' width in the record.
            sb.Append(getMMDDYYDateFromDate(StartDate)) 'Starting date
            sb.Append(getMMDDYYDateFromDate(EndDate)) 'Ending date
            sb.Append(_rfu)
            Return sb.ToString
        End Function

        Public Property Dist As String
            Get
                Return _dist
            End Get
            Set(value As String)
                _dist = value
            End Set
        End Property

        Public Property EndDate As Date
            Get
                Return _endDate
            End Get
            Set(value As Date)
                _endDate = value
            End Set
        End Property

        Public Property FY As String
            Get
                Return _FY
            End Get
            Set(value As String)
                _FY = value
            End Set
        End Property

        Public Property PrintDistTotals As Boolean
            Get
                Return _printDistTotals
            End Get
            Set(value As Boolean)
                _printDistTotals = value
            End Set
        End Property

        Public Property StartDate As Date
            Get
                Return _startDate
            End Get
            Set(value As Date)
                _startDate = value
            End Set
        End Property

        Public Property SiteNumber As String
            Get
                Return _siteNumber
            End Get
            Set(value As String)
                _siteNumber = value
            End Set
        End Property

        Public Property StreamFile As String
            Get
                Return _streamFile
            End Get
            Set(value As String)
                _streamFile = value
            End Set
        End Property

        Public Property SelectBy As String
            Get
                Return _selectBy
            End Get
            Set(value As String)
                _selectBy = value
            End Set
        End Property
    End Class

#End Region

#Region "Form-Specific Private Data Members"
    Private _caller As Object
    Private _currReportReqParms As WAR410RequestParms
    ''' <summary>
    ''' Nothing until the first submit attempt that passes validation; the job-script menu item
    ''' checks for Nothing before using it.
    ''' </summary>
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse
    ''' <summary>
    ''' Snapshot fields filled by GetData; SaveData builds the request from these, not directly from
    ''' the controls.
    ''' </summary>
    Private _currPrintDistrictTotals As Boolean = False
    Private _currStartDate As Date = TELTANORDateTimePicker.ZERO_DATE
    Private _currEndDate As Date = TELTANORDateTimePicker.ZERO_DATE
    Private _currSelectBy As String = Nothing
    Private _SSManager As TELTANORStatusStripManager
    ''' <summary>
    ''' Presets object taken from WarrantPresets.DefaultWarrantPresets; LoadPresets reads it, and
    ''' SavePresets and ClearPresets write to it.
    ''' </summary>
    Private ReadOnly _currPresets As WarrantPresets.WAR410Presets = WarrantPresets.DefaultWarrantPresets.WAR410

#End Region

#Region "Constructors / Destructors"

    ''' <summary>
    ''' InitializeComponent must run before PerformStartupChores, because the startup steps use the
    ''' designer-created controls.
    ''' </summary>
    Public Sub New(caller As Object, referenceNode As LinkNode, reportReq As ReportRequest)
        MyBase.New(caller, referenceNode, reportReq)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        PerformStartupChores()
    End Sub

    Public Sub New(caller As Object, reportReq As ReportRequest)
        MyBase.New(caller, reportReq)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        PerformStartupChores()
    End Sub

    ''' <summary>
    ''' Order matters here. The status strip manager must exist before anything calls DisplayStatus.
    ''' Dates are cleared and the select-by list is filled before LoadPresets, so that preset dates
    ''' override the blanks and SelectItemByTag has items to match.
    ''' </summary>
    Private Sub PerformStartupChores()
        SetupToolbarAndMenus()
        _SSManager = New TELTANORStatusStripManager(Me)
        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.Standard_DHTX_SH)
        SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANORStatusStripMode.Complete, TELTANOREnumerations.DATA_FORM_MODE.ADD_MODE)
        ClearDatesOnForm(Me)
        PopulateSelectBy()
        LoadPresets()
    End Sub

#End Region

#Region "Presets Handling Functions"

    'Read current presets values and set them on the form (if not `Nothing`)
    Private Sub LoadPresets()
        ' Called at startup and again by the retrieve-preset command. A zero preset date leaves
        ' its picker as it is, so retrieving a preset with no dates keeps whatever dates the user
        ' has already entered.
        With CurrPresets
            If .RetainPresets Then
                tsmRetainParameters.Checked = True
            Else
                tsmRetainParameters.Checked = False
            End If
            chkPrintDistTotals.Checked = .PrintDistrictTotals
            If Not isZeroDate(.StartingDate) Then qdtStartDate.Value = .StartingDate
            If Not isZeroDate(.EndingDate) Then qdtEndDate.Value = .EndingDate
            SelectItemByTag(cmbSelectBy, .SelectBy)
        End With
    End Sub

    'Store current presets values
    Private Sub SavePresets()
        ' Copies the on-screen values into the presets object; an empty date picker stores
        ' whatever DateOnScreen returns for a blank date.
        Dim p As WarrantPresets.WAR410Presets = CurrPresets
        With p
            .PrintDistrictTotals = chkPrintDistTotals.Checked
            .StartingDate = qdtStartDate.DateOnScreen
            .EndingDate = qdtEndDate.DateOnScreen

            .SelectBy = GetSelectedListItemTag(cmbSelectBy)
        End With
    End Sub

    ''' <summary>
    ''' Runs from FormClosing only when clear-on-exit is checked.
    ''' </summary>
    Private Sub ClearPresets()
        CurrPresets.ClearPreset()
    End Sub

#End Region

#Region "User-Defined Functions"

    ''' <summary>
    ''' The tag of the chosen item, "I" or "E", becomes SelectBy in the request. The index starts at
    ''' -1 so that nothing is chosen unless a preset selects a date type.
    ''' </summary>
    Private Sub PopulateSelectBy()
        With cmbSelectBy
            .Clear()
            .AddItem("I - Issue", "I")
            .AddItem("E - Entered Date", "E")
            .SelectedIndex = -1
        End With
    End Sub

    ''' <summary>
    ''' Disables the submit button while SaveData runs so it can't be pressed twice.
    ''' CentralEnabledChangedHandler mirrors that state to the submit menu item. SaveData's return
    ''' value is not used here, because the outcome is shown in the status strip.
    ''' </summary>
    Private Sub SubmitJob(sender As Object, e As System.EventArgs)
        tsbSubmitJob.Enabled = False
        DisplayStatus("Submitting report. Please wait...")

        SaveData()

        tsbSubmitJob.Enabled = True
    End Sub

    ''' <summary>
    ''' The toolbar buttons and their matching menu items use the same icon keys, so both show the
    ''' same picture.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        tsbSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsbSaveReportPreset.ToolTipText = "Save report preset [Ctrl+A]"
        tsbRetrieveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        tsbRetrieveReportPreset.ToolTipText = "Retrieve report preset [Ctrl+T]"

        tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"

        tsbUndoChanges.Image = TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap
        tsbUndoChanges.ToolTipText = "Undo changes [Ctrl+U]"

        tsbReset.Image = TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        tsbReset.ToolTipText = "Reset back to defaults [Ctrl+R]"

        tsbSubmitJob.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap
        tsbSubmitJob.ToolTipText = "Submit job [Ctrl+S]"

        tsmSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsmRetrieveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsmUndoChanges.Image = TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap
        tsmReset.Image = TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        tsmSubmitJob.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap
    End Sub

#End Region

#Region "Interface Implementations"

    ''' <summary>
    ''' Shared by the undo and reset commands; it blanks the inputs without touching the presets,
    ''' and any exception is swallowed.
    ''' </summary>
    Public Overrides Sub ClearForm()
        Try
            chkPrintDistTotals.Checked = False
            qdtStartDate.ClearDate()
            qdtEndDate.ClearDate()
            cmbSelectBy.SelectedIndex = -1
        Catch ex As Exception
            'ignored
        End Try
    End Sub

    Public Overrides Sub CloseForm()
        Close()
    End Sub

    Public Overrides Sub CloseForm(caller As Object)
        Close()
    End Sub

    ''' <summary>
    ''' Returning Nothing from a Boolean function yields False; this form has nothing to delete.
    ''' </summary>
    Public Overrides Function DeleteData() As Boolean
        Return Nothing
    End Function

    Public Overrides Function DeleteData(data As Object) As Boolean
        Return Nothing
    End Function

    Public Overrides Sub DisplayData()
    End Sub

    Public Overrides Sub DisplayData(data As Object)
    End Sub

    Public Overrides Sub DisplayData(data As Object, mode As TELTANOREnumerations.DATA_FORM_MODE)
    End Sub

    Public Overrides Sub DisplayStatus(msg As String)
        SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Must run before a request is built, and ValidateData calls it first so that validation and
    ''' SaveData see the same snapshot.
    ''' </summary>
    Public Overrides Sub GetData()
        CurrPrintDistrictTotals = chkPrintDistTotals.Checked
        CurrStartDate = qdtStartDate.DateOnScreen
        CurrEndDate = qdtEndDate.DateOnScreen
        CurrSelectBy = GetSelectedListItemTag(cmbSelectBy)
    End Sub

    Public Overrides Sub GetData(parms As Object)
        GetData()
    End Sub

    ''' <summary>
    ''' Nothing converts to the default Color value; the setter discards whatever it is given.
    ''' </summary>
    Public Overrides Property HatchColor As System.Drawing.Color
        Get
            Return Nothing
        End Get
        Set(value As System.Drawing.Color)
        End Set
    End Property

    ''' <summary>
    ''' Returns False on a failed validation without contacting the server. Otherwise it builds the
    ''' parameters from the GetData snapshot plus the user's district number and year, sends them,
    ''' shows the response text, and returns the response's IsOK.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean
        Dim RetFlag As Boolean
        If Not ValidateData() Then
            RetFlag = False
        Else
            Dim repParms As WAR410RequestParms = New WAR410RequestParms(TELTANORClass.UserDiNo, TELTANORClass.UserYear, CurrPrintDistrictTotals, CurrStartDate, CurrEndDate, CurrSelectBy)
            CurrReportRequestResponse = ReportLauncher.RequestReport(EntryPoint._MySocketProxy, repParms, CMD, OPT, STATUS)
            DisplayStatus(CurrReportRequestResponse.ToString)
            RetFlag = CurrReportRequestResponse.IsOK
        End If
        Return RetFlag
    End Function

    Public Overrides Function SaveData(data As Object) As Boolean
        Return SaveData()
    End Function

    Public Overrides Sub SetFormMode()
    End Sub

    Public Overrides Sub SetFormMode(mode As TELTANOREnumerations.DATA_FORM_MODE)
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: date type, starting date, ending date, then range. Only the
    ''' first failure is reported, and focus moves to the control to fix. For example, a start of
    ''' 03/15 with an end of 03/01 passes the first three checks and fails the last one, focusing
    ''' the starting date. Equal dates pass.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean
        GetData()
        If String.IsNullOrEmpty(CurrSelectBy) Then
            DisplayStatus("Please select the date type")
            cmbSelectBy.Focus()
            Return False
        ElseIf isZeroDate(CurrStartDate) Then
            DisplayStatus("Please enter the 'Starting date'")
            qdtStartDate.MaskedTB.Focus()
            Return False
        ElseIf isZeroDate(CurrEndDate) Then
            DisplayStatus("Please enter the 'Ending date'")
            qdtEndDate.MaskedTB.Focus()
            Return False
        ElseIf CurrEndDate < CurrStartDate Then
            DisplayStatus("'Ending date' can't be less than 'Starting date'")
            qdtStartDate.MaskedTB.Focus()
            Return False
        End If
        Return True
    End Function

    Public Overrides Function ValidateData(data As Object) As Boolean
        Return ValidateData()
    End Function

#End Region

#Region "Form-Specific Properties"


    Friend ReadOnly Property CurrPresets As WarrantPresets.WAR410Presets
        Get
            Return _currPresets
        End Get
    End Property

    Public Property CurrReportRequestResponse As ReportLauncher.ReportRequestResponse
        Get
            Return _currReportRequestResponse
        End Get
        Set(value As ReportLauncher.ReportRequestResponse)
            _currReportRequestResponse = value
        End Set
    End Property

    Public Property CurrEndDate As Date
        Get
            Return _currEndDate
        End Get
        Set(value As Date)
            _currEndDate = value
        End Set
    End Property

    Public Property CurrPrintDistrictTotals As Boolean
        Get
            Return _currPrintDistrictTotals
        End Get
        Private Set(value As Boolean)
            _currPrintDistrictTotals = value
        End Set
    End Property

    Public Property CurrStartDate As Date
        Get
            Return _currStartDate
        End Get
        Private Set(value As Date)
            _currStartDate = value
        End Set
    End Property

    Public Property CurrSelectBy As String
        Get
            Return _currSelectBy
        End Get
        Private Set(value As String)
            _currSelectBy = value
        End Set
    End Property

    Public Property Caller As Object
        Get
            Return _caller
        End Get
        Private Set(value As Object)
            _caller = value
        End Set
    End Property

    ''' <summary>
    ''' Stays Nothing until PerformStartupChores creates it, so DisplayStatus can't be used before
    ''' then.
    ''' </summary>
    Public ReadOnly Property SSManager As TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property

    Public Property CurrReportReqParms As WAR410RequestParms
        Get
            Return _currReportReqParms
        End Get
        Private Set(value As WAR410RequestParms)
            _currReportReqParms = value
        End Set
    End Property

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Gives the toolbar focus when the pointer enters it; any exception is ignored.
    ''' </summary>
    Private Sub tsMain_MouseEnter(sender As Object, e As System.EventArgs) Handles tsMain.MouseEnter
        Try
            tsMain.Focus()
        Catch ex As Exception
            'ignored
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on substrings of the item's Name. String.Contains is case-sensitive, so for
    ''' example tsbSaveReportPreset does not match "Reset", because its "Preset" has a lowercase
    ''' "r". The order of the checks still matters: a new item whose name contains an earlier key,
    ''' such as "Submit" or "Status", would be handled by that earlier branch.
    ''' </summary>
    Private Sub CentralClickHandler(sender As Object, e As System.EventArgs) Handles _
        tsbSaveReportPreset.Click, tsbRetrieveReportPreset.Click, tsbPrintScreen.Click, tsbUndoChanges.Click, tsbReset.Click, tsbSubmitJob.Click,
        tsmShowStatus.Click, tsmViewJobScript.Click, tsmRetainParameters.Click, tsmClearOnExit.Click, tsmSaveReportPreset.Click, tsmRetrieveReportPreset.Click, tsmPrintScreen.Click,
        tsmUndoChanges.Click, tsmReset.Click, tsmSubmitJob.Click, tsmClose.Click
        If sender Is Nothing Then Return
        Dim ts As ToolStripItem = TryCast(sender, ToolStripItem)
        If ts Is Nothing Then Return
        Dim tsName As String = ts.Name
        'Need to handle
        '1. Submit Job
        '2. Status
        '3. Job Script
        '4. Retain Parameters
        '5. Clear On Exit
        '6. Save report preset
        '7. Retrieve report preset
        '8. Print screen
        '9. Undo changes
        '10. Reset back to defaults
        '11. Submit job
        '12. Close
        'First, handle submit job
        If tsName.Contains("Submit") Then 'submit job
            SubmitJob(sender, e)
            Return
        End If
        'Next, handle showing the status
        If tsName.Contains("Status") Then 'status
            TELTANORGlobal.ShowStatus("Client server activity")
            Return
        End If
        'Next, check for the job script
        If tsName.Contains("JobScript") Then 'job script
            If CurrReportRequestResponse IsNot Nothing Then
                frmJobScriptViewer.DisplayJobScript(Me, CurrReportRequestResponse.JobNumber, CurrReportRequestResponse.JobScriptInfo)
            Else
                MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation, "No job")
            End If
            Return
        End If
        'Next, do the retain parameters
        If tsName.Contains("Retain") Then 'Retain parameters
            ' Retain and clear-on-exit are kept mutually exclusive: turning one on turns the other
            ' off. RetainPresets always follows the retain check box.
            tsmRetainParameters.Checked = Not tsmRetainParameters.Checked
            If tsmRetainParameters.Checked Then
                tsmClearOnExit.Checked = False
            End If
            CurrPresets.RetainPresets = tsmRetainParameters.Checked
            Return
        End If
        'Next, handle clear parameters on exit
        If tsName.Contains("ClearOnExit") Then 'Clear on exit
            tsmClearOnExit.Checked = Not tsmClearOnExit.Checked
            If tsmClearOnExit.Checked Then
                tsmRetainParameters.Checked = False
            End If
            ' When clear-on-exit has just been turned on, retain has just been turned off, so
            ' RetainPresets becomes False here.
            CurrPresets.RetainPresets = tsmRetainParameters.Checked
            Return
        End If
        'Save report preset
        If tsName.Contains("SaveReportPreset") Then 'save preset
            ' Saving a preset turns off clear-on-exit so the saved values are not wiped when the
            ' form closes.
            tsmClearOnExit.Checked = False
            SavePresets()
            Return
        End If
        'Retrieve report preset
        If tsName.Contains("RetrieveReportPreset") Then 'retrieve preset
            LoadPresets()
            Return
        End If
        'Print screen
        If tsName.Contains("Print") Then 'Print screen
            PrintForm(Me)
            Return
        End If
        'Undo changes
        If tsName.Contains("Undo") Then 'undo changes
            ClearForm()
            Return
        End If
        'Reset back to defaults
        If tsName.Contains("Reset") Then 'reset back to defaults
            ClearForm()
            Return
        End If
        'Close
        If tsName.Contains("Close") Then 'close
            CloseForm(Me)
            Return
        End If
    End Sub

    ''' <summary>
    ''' Keeps each menu item's Enabled state in step with the toolbar button of the same name. For
    ''' example, tsbSubmitJob maps to tsmSubmitJob by swapping the three-character prefix.
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(sender As Object, e As System.EventArgs) Handles _
        tsbSaveReportPreset.EnabledChanged, tsbRetrieveReportPreset.EnabledChanged, tsbPrintScreen.EnabledChanged, tsbUndoChanges.EnabledChanged,
        tsbReset.EnabledChanged, tsbSubmitJob.EnabledChanged
        If sender Is Nothing Then Return
        ' Only ToolStripButtons are wired to this handler; any other sender type would make CType
        ' throw.
        Dim tsb As ToolStripButton = CType(sender, ToolStripButton)
        Dim strTSMName As String = "tsm" & tsb.Name.Substring(3)
        Dim tsm As ToolStripMenuItem = Nothing

        'If this isn't present at design time, this throws an error at design time and this is an intellisense problem
        For n = 0 To MenuStrip1.Items.Count - 1
            Try
                ' Top-level items that aren't ToolStripMenuItems throw on the cast and are
                ' skipped. A menu without the named item returns Nothing from the string indexer,
                ' so nothing is changed for that menu.
                tsm = CType(CType(MenuStrip1.Items(n), ToolStripMenuItem).DropDownItems(strTSMName), ToolStripMenuItem)
            Catch ex As Exception
                Continue For 'Check on every drop down on the menu
            End Try
            If tsm IsNot Nothing Then tsm.Enabled = tsb.Enabled
        Next
    End Sub

    ''' <summary>
    ''' Saving happens before the clear-on-exit check. Because the menu handler keeps the two
    ''' options exclusive, at most one of these branches normally runs.
    ''' </summary>
    Private Sub frmWAR410_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If CurrPresets.RetainPresets Then
            SavePresets()
        End If
        If tsmClearOnExit.Checked Then
            ClearPresets()
        End If
    End Sub

    ''' <summary>
    ''' Calls DisplayStatus with Nothing on every key press that reaches the form, and ignores any
    ''' error.
    ''' </summary>
    Private Sub frmWAR410_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            DisplayStatus(Nothing)
        Catch ex As Exception
            'ignored
        End Try
    End Sub

#End Region

End Class
