' Collects the parameters for a warrant report, validates them and submits them to ReportLauncher
' as one fixed-width request string. Tool strip and menu clicks go through CentralClickHandler,
' and a submit goes to SaveData. SaveData calls ValidateData, which formats the warrant boxes,
' calls GetData to copy the controls into the Curr* properties and checks the ranges. SaveData
' then builds a WAR400RequestParms, whose ToString lays the fields out in a set order and width.
' The presets object taken from WarrantPresets.DefaultWarrantPresets.WAR400 is loaded at startup,
' saved on request or at close when retained, and cleared at close when clear-on-exit is checked.
Option Strict On

Imports System.ComponentModel
Imports System.Text
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass

''' <summary>
''' Report form built on VirtualReportForm; most base overrides that take an argument ignore it and
''' delegate to the parameterless version.
''' </summary>
Public Class frmWAR400
    Inherits VirtualReportForm

    ''' <summary>
    ''' InitializeComponent must run before PerformStartupChores, because the startup steps set
    ''' images, values and checks on designer-created controls.
    ''' </summary>
    Public Sub New(caller As Object, referenceNode As LinkNode, reportReq As ReportRequest)
        MyBase.New(caller, referenceNode, reportReq)
        InitializeComponent()
        PerformStartupChores()
    End Sub

    ''' <summary>
    ''' Same sequence as the other constructor, used when no reference node is supplied.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal reportReq As ReportRequest)
        MyBase.New(caller, reportReq)
        InitializeComponent()
        PerformStartupChores()
    End Sub

    ''' <summary>
    ''' Order matters: the status strip manager must exist before SetUpStatusStrips and any
    ''' DisplayStatus call, and ClearForm runs before LoadPresets so preset values overwrite the
    ''' defaults rather than the reverse.
    ''' </summary>
    Private Sub PerformStartupChores()
        SetupToolbarAndMenus()
        ' DisplayStatus goes through SSManager, so any status message raised before this line
        ' would hit an unset manager.
        _SSManager = New TELTANORStatusStripManager(Me)
        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.qdsWindows2000)
        SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANORStatusStripMode.mstReport, DATA_FORM_MODE.dfmAdd)
        ClearDatesOnForm(Me)
        ClearForm()
        LoadPresets()
    End Sub

    ''' <summary>
    ''' Dates are cleared first so that a preset holding a zero date leaves its picker blank instead
    ''' of keeping whatever was on screen; only non-zero preset dates are written back.
    ''' </summary>
    Private Sub LoadPresets()
        ClearDatesOnForm(Me)
        With CurrPresets
            ' Mirrors the stored retain flag into the menu check so the menu and
            ' CurrPresets.RetainPresets start out in agreement.
            If .RetainPresets Then tsmRetainParameters.Checked = True Else tsmRetainParameters.Checked = False
            txtReportTitle.Text = Trim(.ReportTitle)
            chkPrintDistTotals.Checked = .PrintDistrictTotals
            chkSortByFund.Checked = .SortByFund
            If Not isZeroDate(.DateEnteredStart) Then qdtStartDate.Value = .DateEnteredStart
            If Not isZeroDate(.DateEnteredEnd) Then qdtEndDate.Value = .DateEnteredEnd
            If Not isZeroDate(.DatePaidStart) Then qdtDatePaidFrom.Value = .DatePaidStart
            If Not isZeroDate(.DatePaidEnd) Then qdtDatePaidTo.Value = .DatePaidEnd
            txtWarrantFrom.Text = Trim(.WarrantFrom)
            txtWarrantTo.Text = Trim(.WarrantTo)
        End With

    End Sub

    ''' <summary>
    ''' Copies the screen as it stands into the presets, using DateOnScreen so blank pickers are
    ''' stored as blank; warrant text is stored as typed, without the 0/9 range fill that GetData
    ''' applies.
    ''' </summary>
    Private Sub SavePresets()
        With CurrPresets
            .ReportTitle = txtReportTitle.Text
            .PrintDistrictTotals = chkPrintDistTotals.Checked
            .SortByFund = chkSortByFund.Checked
            .DateEnteredStart = qdtStartDate.DateOnScreen
            .DateEnteredEnd = qdtEndDate.DateOnScreen
            .DatePaidStart = qdtDatePaidFrom.DateOnScreen
            .DatePaidEnd = qdtDatePaidTo.DateOnScreen
            .WarrantFrom = txtWarrantFrom.Text
            .WarrantTo = txtWarrantTo.Text
        End With

    End Sub

    Private Sub ClearPresets()
        CurrPresets.ClearPreset()
    End Sub

    ''' <summary>
    ''' Runs the Validating handler directly with a throwaway CancelEventArgs, so both warrant boxes
    ''' are formatted before GetData reads them even if focus never left a box.
    ''' </summary>
    Private Sub FormatNumericFields()
        HandleNumericFieldsValidating(txtWarrantFrom, New CancelEventArgs)
        HandleNumericFieldsValidating(txtWarrantTo, New CancelEventArgs)
    End Sub


    ''' <summary>
    ''' The button is disabled for the whole request, and CentralEnabledChangedHandler disables the
    ''' matching menu item too; the result of SaveData is not used here because SaveData and
    ''' ValidateData already report to the status strip.
    ''' </summary>
    Private Sub SubmitJob(sender As Object, e As EventArgs)
        tsbSubmitJob.Enabled = False
        DisplayStatus("Submitting report. Please wait...")
        SaveData()
        tsbSubmitJob.Enabled = True
    End Sub

    ''' <summary>
    ''' Each toolbar button and its menu twin get the same icon; tooltips show the keyboard
    ''' shortcuts.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()

        tsbSaveReportPreset.Image = GetTELTANORIcon("icoDISJ24").ToBitmap
        tsbSaveReportPreset.ToolTipText = "Save report preset [Ctrl+A]"

        tsbRetrieveReportPreset.Image = GetTELTANORIcon("icoOPEN24").ToBitmap
        tsbRetrieveReportPreset.ToolTipText = "Retrieve report preset [Ctrl+T]"

        tsbPrintScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"

        tsbUndoChanges.Image = GetTELTANORIcon("icoUNDO24").ToBitmap
        tsbUndoChanges.ToolTipText = "Undo changes [Ctrl+U]"

        tsbReset.Image = GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        tsbReset.ToolTipText = "Reset back to defaults [Ctrl+R]"

        tsbSubmitJob.Image = GetTELTANORIcon("icoEXECUTE24").ToBitmap
        tsbSubmitJob.ToolTipText = "Submit job [Ctrl+S]"

        tsmSaveReportPreset.Image = GetTELTANORIcon("icoDISJ24").ToBitmap
        tsmRetrieveReportPreset.Image = GetTELTANORIcon("icoOPEN24").ToBitmap
        tsmPrintScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsmUndoChanges.Image = GetTELTANORIcon("icoUNDO24").ToBitmap
        tsmReset.Image = GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        tsmSubmitJob.Image = GetTELTANORIcon("icoEXECUTE24").ToBitmap

    End Sub


    ''' <summary>
    ''' Preset fields for the report
    ''' </summary>
    Friend ReadOnly Property CurrPresets() As WarrantPresets.WAR400Presets
        Get
            Return _currPresets
        End Get
    End Property
    ''' <summary>
    ''' Taken from WarrantPresets.DefaultWarrantPresets.WAR400 when the form is created; every
    ''' preset load, save and clear in this form works on this object.
    ''' </summary>
    Private ReadOnly _currPresets As WarrantPresets.WAR400Presets = WarrantPresets.DefaultWarrantPresets.WAR400

    ''' <summary>
    ''' Stays Nothing until the first SaveData that passes validation; the job script menu item
    ''' checks for that before use.
    ''' </summary>
    Public Property CurrReportRequestResponse() As ReportLauncher.ReportRequestResponse
    Public Property CurrSortByFund() As Boolean = False
    Public Property CurrReportTitle() As String = Nothing
    Public Property CurrWarrantTo() As String = Nothing
    Public Property CurrWarrantFrom() As String = Nothing
    ''' <summary>
    ''' ZERO_DATE serves as the no-date value that isZeroDate tests for throughout the form.
    ''' </summary>
    Public Property CurrEndDate() As Date = TELTANORDateTimePicker.ZERO_DATE
    Public Property CurrEndDatePaid() As Date = TELTANORDateTimePicker.ZERO_DATE

    Private _currPrintDistrictTotals As Boolean = False
    Public Property CurrPrintDistrictTotals() As Boolean
        Get
            Return _currPrintDistrictTotals
        End Get
        Private Set(value As Boolean)
            _currPrintDistrictTotals = value
        End Set
    End Property

    Private _currStartDatePaid As Date = TELTANORDateTimePicker.ZERO_DATE
    Public Property CurrStartDatePaid As Date
        Get
            Return _currStartDatePaid
        End Get
        Private Set(value As Date)
            _currStartDatePaid = value
        End Set
    End Property

    Private _currStartDate As Date = TELTANORDateTimePicker.ZERO_DATE
    Public Property CurrStartDate As Date
        Get
            Return _currStartDate
        End Get
        Private Set(value As Date)
            _currStartDate = value
        End Set
    End Property

    Private _caller As Object
    Public Property Caller As Object
        Get
            Return _caller
        End Get
        Private Set(value As Object)
            _caller = value
        End Set
    End Property

    ''' <summary>
    ''' Command, option and status codes sent with every request by SaveData.
    ''' </summary>
    Const CMD As String = "11"
    Const OPT As String = "00"
    Const STATUS As String = "00"

    Private _SSManager As TELTANORStatusStripManager
    Public ReadOnly Property SSManager As TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property

    Private _currReportReqParms As WAR400RequestParms
    Public Property CurrReportReqParms() As WAR400RequestParms
        Get
            Return _currReportReqParms
        End Get
        Private Set(value As WAR400RequestParms)
            _currReportReqParms = value
        End Set
    End Property

    ''' <summary>
    ''' Resets to defaults: blank title and warrant range, district totals on, sort by fund off,
    ''' dates blank. Undo and Reset both use this, and any exception is swallowed so a reset never
    ''' interrupts the user.
    ''' </summary>
    Public Overrides Sub ClearForm()
        Try
            txtReportTitle.Clear()
            txtWarrantFrom.Clear()
            txtWarrantTo.Clear()
            chkPrintDistTotals.Checked = True
            chkSortByFund.Checked = False
            ClearDatesOnForm(Me)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Both overloads just close the form; the caller argument is ignored, and closing raises
    ''' FormClosing, where presets are saved or cleared.
    ''' </summary>
    Public Overrides Sub CloseForm()
        Me.Close()
    End Sub

    Public Overrides Sub CloseForm(ByVal caller As Object)
        Me.Close()
    End Sub

    ''' <summary>
    ''' The delete, display and form mode overrides below have no body in this form.
    ''' </summary>
    Public Overrides Function DeleteData() As Boolean

    End Function

    Public Overrides Function DeleteData(ByVal data As Object) As Boolean

    End Function

    Public Overrides Sub DisplayData()

    End Sub

    Public Overrides Sub DisplayData(ByVal data As Object)

    End Sub

    Public Overrides Sub DisplayData(ByVal data As Object, ByVal mode As DATA_FORM_MODE)

    End Sub


    ''' <summary>
    ''' Single route for user messages; KeyPress passes Nothing here to clear the message.
    ''' </summary>
    Public Overrides Sub DisplayStatus(ByVal msg As String)
        SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Copies the controls into the Curr* properties and fills in implied values. A blank end date
    ''' with a start date given becomes a one-day range and is written back to the picker. For
    ''' example, entered from 03/15 with entered to blank gives from 03/15 and to 03/15. The same
    ''' rule applies to the paid dates.
    ''' </summary>
    Public Overrides Sub GetData()
        CurrReportTitle = txtReportTitle.Text
        CurrPrintDistrictTotals = chkPrintDistTotals.Checked
        CurrSortByFund = chkSortByFund.Checked
        CurrStartDate = qdtStartDate.DateOnScreen()
        CurrEndDate = qdtEndDate.DateOnScreen()
        If isZeroDate(CurrEndDate) AndAlso Not isZeroDate(CurrStartDate) Then
            qdtEndDate.Value = CurrStartDate
            CurrEndDate = CurrStartDate
        End If
        CurrStartDatePaid = qdtDatePaidFrom.DateOnScreen()
        CurrEndDatePaid = qdtDatePaidTo.DateOnScreen()

        If isZeroDate(CurrEndDatePaid) AndAlso Not isZeroDate(CurrStartDatePaid) Then
            qdtDatePaidTo.Value = CurrStartDatePaid
            CurrEndDatePaid = CurrStartDatePaid
        End If

        ' A blank warrant box means the whole range: the from box gets eight zeros and the to box
        ' gets eight nines, shown on screen as well.
        If String.IsNullOrEmpty(Trim(Me.txtWarrantFrom.Text)) Then txtWarrantFrom.Text = (New String("0"c, 8))
        If String.IsNullOrEmpty(Trim(Me.txtWarrantTo.Text)) Then txtWarrantTo.Text = (New String("9"c, 8))

        ' Both warrant numbers are forced to eight characters with space fill so
        ' WAR400RequestParms.ToString can append them without further sizing.
        CurrWarrantFrom = GetFixedLengthString(txtWarrantFrom.Text, 8, " "c, True)
        CurrWarrantTo = GetFixedLengthString(txtWarrantTo.Text, 8, " "c, True)


    End Sub

    Public Overrides Sub GetData(ByVal parms As Object)
        GetData()
    End Sub

    Public Overrides Property HatchColor As System.Drawing.Color

    ''' <summary>
    ''' Returns False without sending anything when validation fails, since ValidateData has already
    ''' shown the reason. Otherwise builds the request from UserDiNo, UserYear and the Curr* values,
    ''' sends it, shows the response text and returns its IsOK flag.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean
        Dim response As Boolean = False
        If ValidateData() Then
            Dim reportReqParms As New WAR400RequestParms(UserDiNo, UserYear,
                                                        CurrReportTitle,
                                                        CurrPrintDistrictTotals,
                                                        CurrSortByFund,
                                                        CurrStartDate,
                                                        CurrEndDate,
                                                        CurrStartDatePaid,
                                                        CurrEndDatePaid,
                                                        CurrWarrantFrom,
                                                        CurrWarrantTo)
            ' The response is kept in CurrReportRequestResponse so the job script viewer can later
            ' show its JobNumber and JobScriptInfo.
            CurrReportRequestResponse = ReportLauncher.RequestReport(_MySocketProxy,
                                                      reportReqParms,
                                                      CMD, OPT, STATUS)
            DisplayStatus(CurrReportRequestResponse.ToString)
            response = CurrReportRequestResponse.IsOK
        Else
            response = False
        End If


        Return response
    End Function

    ''' <summary>
    ''' Argument ignored; same as the parameterless SaveData.
    ''' </summary>
    Public Overrides Function SaveData(ByVal data As Object) As Boolean
        Return SaveData()
    End Function

    Public Overrides Sub SetFormMode()

    End Sub

    Public Overrides Sub SetFormMode(ByVal mode As DATA_FORM_MODE)

    End Sub

    ''' <summary>
    ''' Formatting and GetData run first, so the checks below see the normalised values, including
    ''' end dates filled from start dates. The first failing check shows a message, focuses the
    ''' offending start field and returns False. For example, entered from 05/10 and to 05/01 fails
    ''' the first check.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean

        FormatNumericFields()
        GetData()
        'data checks
        If CurrEndDate < CurrStartDate Then
            DisplayStatus("'Date entered to' can't be less than 'Date entered from'")
            qdtStartDate.MaskedTB.Focus()
            Return False
        End If

        ' When both paid dates are blank they are equal and pass; a blank end with a start set was
        ' already filled from the start by GetData.
        If CurrEndDatePaid < CurrStartDatePaid Then
            DisplayStatus("'Date paid to' can't be less than 'Date paid from'")
            qdtDatePaidFrom.MaskedTB.Focus()
            Return False
        End If

        ' The warrant numbers are compared as integers rather than as text, so for example from
        ' 00000120 to 00000099 is rejected because 99 < 120.
        Dim warrantFrom As Integer = CType(CurrWarrantFrom, Int32)
        Dim warrantTo As Integer = CType(CurrWarrantTo, Int32)

        If warrantTo < warrantFrom Then
            DisplayStatus("'Warrant no to' can't be less than 'Warrant no from'")
            Me.txtWarrantFrom.Focus()
            Return False
        End If


        Return True

    End Function

    ''' <summary>
    ''' Argument ignored; same as the parameterless ValidateData.
    ''' </summary>
    Public Overrides Function ValidateData(ByVal data As Object) As Boolean
        Return ValidateData()
    End Function

    ''' <summary>
    ''' Moves focus to the tool strip when the mouse presses on it; any focus error is ignored.
    ''' </summary>
    Private Sub tsMain_MouseDown(sender As Object, e As MouseEventArgs) Handles tsMain.MouseDown
        Try
            Me.tsMain.Focus()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same focus move when the pointer enters the tool strip, with errors ignored.
    ''' </summary>
    Private Sub tsMain_MouseEnter(sender As Object, e As EventArgs) Handles tsMain.MouseEnter
        Try
            Me.tsMain.Focus()
        Catch ex As Exception

        End Try

    End Sub

#Region "Menu and tool strip handlers"
    ''' <summary>
    ''' Buttons and menu items share one handler that dispatches on a case-sensitive substring of
    ''' the item's Name, tested in the order shown. Renaming a control can route it to a different
    ''' branch or to none.
    ''' </summary>
    Private Sub CentralClickHandler(sender As Object, e As EventArgs) Handles tsbSubmitJob.Click,
                                                                        tsbSaveReportPreset.Click,
                                                                        tsbRetrieveReportPreset.Click,
                                                                        tsbPrintScreen.Click,
                                                                        tsbUndoChanges.Click,
                                                                        tsbReset.Click,
                                                                        tsmShowStatus.Click,
                                                                        tsmViewJobScript.Click,
                                                                        tsmRetainParameters.Click,
                                                                        tsmClearOnExit.Click,
                                                                        tsmClose.Click,
                                                                        tsmPrintScreen.Click, tsmSaveReportPreset.Click, tsmRetrieveReportPreset.Click, tsmUndoChanges.Click, tsmReset.Click, tsmSubmitJob.Click
        If sender IsNot Nothing Then
            Dim sendr As ToolStripItem = TryCast(sender, ToolStripItem)
            If sendr IsNot Nothing Then
                Dim ctl As String = sendr.Name
                If ctl.Contains("Submit") Then
                    SubmitJob(sender, e)
                ElseIf ctl.Contains("Status") Then
                    ShowStatus("Client server activity")
                ElseIf ctl.Contains("JobScript") Then
                    ' Before any successful SaveData there is no response to inspect, so the user
                    ' gets a message box instead.
                    If CurrReportRequestResponse IsNot Nothing Then
                        frmJobScriptViewer.DisplayJobScript(Me, CurrReportRequestResponse.JobNumber, CurrReportRequestResponse.JobScriptInfo)
                    Else
                        MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation, "No job")
                    End If
                ElseIf ctl.Contains("Retain") Then
                    'retain parms
                    tsmRetainParameters.Checked = Not tsmRetainParameters.Checked
                    ' Retain and clear-on-exit exclude each other: checking retain unchecks
                    ' clear-on-exit. For example, with retain on, clicking clear-on-exit turns it
                    ' on, turns retain off and stores RetainPresets as False.
                    If tsmRetainParameters.Checked Then tsmClearOnExit.Checked = False
                    CurrPresets.RetainPresets = tsmRetainParameters.Checked

                ElseIf ctl.Contains("ClearOnExit") Then
                    'clear on exit
                    tsmClearOnExit.Checked = Not tsmClearOnExit.Checked
                    ' The reverse case; RetainPresets is updated in both branches so it always
                    ' follows the menu check.
                    If tsmClearOnExit.Checked Then tsmRetainParameters.Checked = False
                    CurrPresets.RetainPresets = tsmRetainParameters.Checked

                ElseIf ctl.Contains("SaveReportPreset") Then
                    ' Saving a preset turns clear-on-exit off so FormClosing does not wipe the
                    ' preset that was just saved.
                    tsmClearOnExit.Checked = False
                    SavePresets()
                ElseIf ctl.Contains("RetrieveReportPreset") Then
                    LoadPresets()

                ElseIf ctl.Contains("Print") Then
                    PrintForm(Me)
                ElseIf ctl.Contains("Undo") Then
                    ' Undo and Reset both restore the built-in defaults through ClearForm, not the
                    ' saved preset.
                    ClearForm()
                ElseIf ctl.Contains("Reset") Then
                    ClearForm()

                ElseIf ctl.Contains("Close") Then
                    CloseForm(Me)

                End If

            End If
        End If
    End Sub


    ''' <summary>
    ''' Assures that the tooltoip and menu item enabled states are in sync
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(sender As Object, e As EventArgs) Handles tsbUndoChanges.EnabledChanged,
        tsbSaveReportPreset.EnabledChanged,
        tsbReset.EnabledChanged,
        tsbRetrieveReportPreset.EnabledChanged,
        tsbSubmitJob.EnabledChanged,
        tsbPrintScreen.EnabledChanged

        ' Keeps each toolbar button's enabled state mirrored on the menu item with the same
        ' suffix, e.g. tsbSubmitJob maps to tsmSubmitJob. Each top-level menu's drop-down is
        ' searched by name. A cast failure, such as a top-level item that is not a
        ' ToolStripMenuItem, skips that menu.
        If sender IsNot Nothing Then
            Dim target As ToolStripButton = CType(sender, ToolStripButton)
            ' Drops the three-character tsb prefix and adds tsm, so toolbar and menu items must
            ' keep matching suffixes.
            Dim targetMnuItemName As String = "tsm" + target.Name.Substring(3)
            Dim mnuItem As ToolStripMenuItem = Nothing
            For i = 0 To MenuStrip1.Items.Count - 1
                Try
                    'attempt to get the menu item - sometimes te named meno item may not exist
                    mnuItem = DirectCast(DirectCast(MenuStrip1.Items(i), ToolStripMenuItem).DropDownItems.Item(targetMnuItemName), ToolStripMenuItem)
                Catch ex As Exception
                    Continue For
                End Try
                If mnuItem IsNot Nothing Then mnuItem.Enabled = target.Enabled
            Next
        End If

    End Sub

    ''' <summary>
    ''' Also called directly by FormatNumericFields. A blank or all-space box is emptied so GetData
    ''' can treat it as the full range; any other text is reformatted by GetFormattedNumericValue
    ''' with 0 decimals and width 8.
    ''' </summary>
    Private Sub HandleNumericFieldsValidating(sender As Object, e As CancelEventArgs) Handles txtWarrantTo.Validating, txtWarrantFrom.Validating
        If sender IsNot Nothing Then
            Dim target As TELTANORTextBox = CType(sender, Global.TELTANORSystem.GUI.Controls.TELTANORTextBox)
            If String.IsNullOrEmpty(Trim(target.Text)) Then
                target.Clear()
            Else
                target.Text = GetFormattedNumericValue(target.Text, 0, 8)
            End If
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Presets are saved first, then cleared if clear-on-exit is checked. The menu handler keeps
    ''' the two flags apart, so normally only one of them takes effect.
    ''' </summary>
    Private Sub frmWAR400_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If CurrPresets.RetainPresets Then SavePresets()
        If tsmClearOnExit.Checked Then ClearPresets()
    End Sub

    ''' <summary>
    ''' Any key pressed in the form clears the status message, so a stale validation error
    ''' disappears once the user starts editing.
    ''' </summary>
    Private Sub frmWAR400_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try

            DisplayStatus(Nothing)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Holds one request's parameters and serialises them for IReportRequestParms. The private
    ''' parameterless constructor forces callers to supply every field.
    ''' </summary>
    Public Class WAR400RequestParms
        Implements IReportRequestParms

        ''' <summary>
        ''' Used as the initial StringBuilder capacity in ToString.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = 4000

        Private Sub New()
        End Sub


        ''' <summary>
        ''' Site number defaults to four zeros when not given; stream file and the trailing filler
        ''' keep their field defaults.
        ''' </summary>
        Public Sub New(dist As String,
                       fy As String,
                       reptTitle As String,
                       printDistTotals As Boolean,
                       sortByFund As Boolean,
                       startDate As Date,
                       endDate As Date,
                       startDatePaid As Date,
                       endDatePaid As Date,
                       warrantFrom As String,
                       warrantTo As String,
                       Optional siteNumber As String = "0000")
            Me.Dist = dist
            Me.FY = fy
            Me.ReportTitle = reptTitle
            Me.PrintDistTotals = printDistTotals
            Me.SortByFund = sortByFund
            Me.StartDate = startDate
            Me.EndDate = endDate
            Me.StartDatePaid = startDatePaid
            Me.EndDatePaid = endDatePaid
            Me.WarrantFrom = warrantFrom
            Me.WarrantTo = warrantTo
            Me.SiteNumber = siteNumber
        End Sub

        ''' <summary>
        ''' Fields are appended in a set order with no separators, so each field's position depends
        ''' on the widths of all fields before it. Changing the order or a width shifts every later
        ''' field. The comment block lists the layout in the same order as the appends.
        ''' </summary>
        Public Function ToString() As String Implements IReportRequestParms.ToString
            'HP parms
            'Dist,R,8,S,,"01"
            'FiscalYear,R,8,S,,""
            'SiteNo,R,4,S,,"0000"
            'StreamFile,R,30,S," ","WAR400ST.!PJSCH.!PACT"
            'ReportTitle,R,30,S," "," "
            'StartDate,R,8,S,SP,"01011980"
            'EndDate,R,8,S,SP,"01011980"
            'StartDatePaid,R,8,S,SP,"01011980"
            'EndDatePaid,R,8,S,SP,"01011980"
            'WarrantNoFrom,R,8,S,,"00000000"
            'WarrantNoTo,R,8,S,,"99999999"
            'PrintDistTotals,R,3,S,," "
            'SortByFund,R,3,S,," "
            'rfu,R,3915,S,," "
            Dim parms As New StringBuilder(SIZE)
            ' District is forced to three characters with zero fill; fiscal year goes through
            ' getFullYear.
            parms.Append(GetFixedLengthString(Me.Dist, 3, "0"c, False))    'dist
            parms.Append(getFullYear(Me.FY))                               'fiscal year
            parms.Append(Me.SiteNumber)                                    'site no
            parms.Append(GetFixedLengthString(Me.StreamFile, 30, " "c, True))     'stream file
            parms.Append(GetFixedLengthString(Me.ReportTitle, 30, " "c, True))    'report title
            ' All four dates are written through getMMDDYYDateFromDate, including zero dates when
            ' the user left them blank.
            parms.Append(getMMDDYYDateFromDate(Me.StartDate))              'date entered from
            parms.Append(getMMDDYYDateFromDate(Me.EndDate))                'date entered to
            parms.Append(getMMDDYYDateFromDate(Me.StartDatePaid))          'date paid from
            parms.Append(getMMDDYYDateFromDate(Me.EndDatePaid))            'date paid to
            ' Warrant numbers are appended as stored; the form already forced them to eight
            ' characters.
            parms.Append(Me.WarrantFrom)                                   'warrant no from
            parms.Append(Me.WarrantTo)                                     'warrant no to
            ' Flags are turned into text by BooleanToHPYesNo.
            parms.Append(BooleanToHPYesNo(Me.PrintDistTotals, False))      'print dist totals
            parms.Append(BooleanToHPYesNo(Me.SortByFund, False))           'sort by fund
            ' Trailing filler of 3915 spaces placed after the last field.
            parms.Append(_rfu)

            Return parms.ToString

        End Function

        Private _dist As String
        Private _FY As String
        ''' <summary>
        ''' Same default as the constructor's optional site number.
        ''' </summary>
        Private _siteNumber As String = "0000"
        ''' <summary>
        ''' Not set by the constructor, so every request uses this value unless StreamFile is
        ''' assigned afterwards.
        ''' </summary>
        Private _streamFile As String = "WAR400ST.!PJSCH.!PACT"
        Private _reportTitle As String = Nothing
        Private _startDate As Date = TELTANORDateTimePicker.ZERO_DATE
        Private _endDate As Date = TELTANORDateTimePicker.ZERO_DATE
        Private _startDatePaid As Date = TELTANORDateTimePicker.ZERO_DATE
        Private _endDatePaid As Date = TELTANORDateTimePicker.ZERO_DATE
        Private _warrantFrom As String = Nothing
        Private _warrantTo As String = Nothing
        Private _printDistTotals As Boolean = False
        Private _sortByFund As Boolean = False

        Private _rfu As String = Space(3915)

        ''' <summary>
        ''' Plain field-backed properties: values are stored unchanged and only shaped to width in
        ''' ToString.
        ''' </summary>
        Property Dist As String
            Get
                Return _dist
            End Get
            Set(value As String)
                _dist = value
            End Set
        End Property

        Property EndDate As Date
            Get
                Return _endDate
            End Get
            Set(value As Date)
                _endDate = value
            End Set
        End Property

        Property EndDatePaid As Date
            Get
                Return _endDatePaid
            End Get
            Set(value As Date)
                _endDatePaid = value
            End Set
        End Property


        Property FY As String
            Get
                Return _FY
            End Get
            Set(value As String)
                _FY = value
            End Set
        End Property

        Property PrintDistTotals As Boolean
            Get
                Return _printDistTotals
            End Get
            Set(value As Boolean)
                _printDistTotals = value
            End Set
        End Property

        Property ReportTitle As String
            Get
                Return _reportTitle
            End Get
            Set(value As String)
                _reportTitle = value
            End Set
        End Property

        Property SortByFund As Boolean
            Get
                Return _sortByFund
            End Get
            Set(value As Boolean)
                _sortByFund = value
            End Set
        End Property

        Property StartDate As Date
            Get
                Return _startDate
            End Get
            Set(value As Date)
                _startDate = value
            End Set
        End Property

        Property StartDatePaid As Date
            Get
                Return _startDatePaid
            End Get
            Set(value As Date)
                _startDatePaid = value
            End Set
        End Property

        Property SiteNumber As String
            Get
                Return _siteNumber
            End Get
            Set(value As String)
                _siteNumber = value
            End Set
        End Property

        Property WarrantFrom As String
            Get
                Return _warrantFrom
            End Get
            Set(value As String)
                _warrantFrom = value
            End Set
        End Property

        Property WarrantTo As String
            Get
                Return _warrantTo
            End Get
            Set(value As String)
                _warrantTo = value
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


    End Class


End Class
