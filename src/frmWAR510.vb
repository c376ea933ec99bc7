' Collects and validates the parameters for the WAR510 warrant report, then submits them to the
' report server as one fixed-length request record. Startup wires the toolbar, status strip and an
' empty select-by list, and the user's toolbar or menu clicks all go through one dispatcher.
' Submission runs SaveData, which calls ValidateData, which calls GetData to copy the screen into
' the Curr* properties before a WAR510RequestParms is built and sent. A presets object keeps the
' screen values between openings when "retain" is on and can be cleared when the form closes.
Option Strict On
Option Explicit On
Option Infer Off

Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal

Public Class frmWAR510
    Inherits VirtualReportForm

#Region " Report request object "
    ''' <summary>
    ''' Request record sent to the server: ToString lays the fields out in a fixed order and width.
    ''' </summary>
    Public Class WAR510RequestParms
        Implements IReportRequestParms

        ''' <summary>
        ''' Hidden so every request is built through the full constructor below.
        ''' </summary>
        Private Sub New()

        End Sub

#Region " Constructors and Public methods "
        ''' <summary>
        ''' The site number defaults to "0000", the same value SaveData passes explicitly.
        ''' </summary>
        Public Sub New(ByVal dist As String, ByVal fy As String, ByVal printDistTotals As Boolean, ByVal startDate As Date, ByVal endDate As Date, ByVal selectBy As String, Optional ByVal siteNumber As String = "0000")
            Me.Dist = dist
            Me.FY = fy
            Me.PrintDistTotals = printDistTotals
            Me.StartDate = startDate
            Me.EndDate = endDate
            Me.SelectBy = selectBy
            Me.SiteNumber = siteNumber
        End Sub

        ''' <summary>
        ''' Called through IReportRequestParms. The StringBuilder capacity of SIZE only reserves
        ''' space and does not limit the length. SelectBy is appended as given, and ValidateData
        ''' rejects an empty one before SaveData gets here.
        ''' </summary>
        Public Overloads Function ToString() As String Implements IReportRequestParms.ToString
            Dim sb As New System.Text.StringBuilder(SIZE)
            sb.Append(CoreRoutines.GetFixedLengthString(Dist, 3, "0"c, False))
            sb.Append(getFullYear(FY))
            sb.Append(SiteNumber)
            sb.Append(CoreRoutines.GetFixedLengthString(StreamFile, 30, " "c, True))
            sb.Append(BooleanToHPYesNo(PrintDistTotals, False))
            sb.Append(SelectBy)
            sb.Append(getMMDDYYDateFromDate(StartDate))
            sb.Append(getMMDDYYDateFromDate(EndDate))
            ' The 3945-space filler brings the record to SIZE (4000) only when the earlier fields
            ' total 55 characters, e.g. 3 dist + 4 year + 4 site + 30 stream + 1 flag + 1
            ' select-by + 6 + 6 for the dates.
            sb.Append(_rfu)
            Return sb.ToString
        End Function

        Private _rfu As String = Space(3945)
#End Region

#Region " Sendable properties "
        Public Property Dist() As String
        Public Property EndDate() As Date = TELTANORDateTimePicker.ZERO_DATE
        Public Property FY() As String
        Public Property PrintDistTotals() As Boolean = False
        Public Property StartDate() As Date = TELTANORDateTimePicker.ZERO_DATE
        Public Shared ReadOnly SIZE As Integer = 4000
        Public Property SiteNumber() As String = "0000"
        Public Property StreamFile() As String = "WAR510ST.!PJSCH.!PACT"
        Public Property SelectBy() As String = Nothing
#End Region
    End Class
#End Region

#Region " Constructors and public methods "

    ''' <summary>
    ''' Holds the object returned by DefaultWarrantPresets.WAR510. SavePresets writes to it,
    ''' LoadPresets reads it back, and ClearPresets resets it.
    ''' </summary>
    Private ReadOnly _currPresets As WarrantPresets.WAR510Presets = WarrantPresets.DefaultWarrantPresets.WAR510

    ''' <summary>
    ''' Both constructors run PerformStartupChores after InitializeComponent, because it uses
    ''' controls that InitializeComponent creates.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal referenceNode As LinkNode, ByVal reportReq As ReportRequest)
        MyBase.New(caller, referenceNode, reportReq)
        InitializeComponent()
        Me.PerformStartupChores()
    End Sub

    Public Sub New(ByVal caller As Object, ByVal reportReq As ReportRequest)
        MyBase.New(caller, reportReq)
        InitializeComponent()
        Me.PerformStartupChores()
    End Sub
#End Region

#Region " Form load, Open, close "
    ''' <summary>
    ''' The status strip manager is created before anything can call DisplayStatus, which depends on
    ''' it. The dates are cleared and the select-by list is filled with nothing selected, so the
    ''' form opens blank.
    ''' </summary>
    Private Sub PerformStartupChores()
        Me.SetupToolbarAndMenus()
        Me._SSManager = New TELTANORStatusStripManager(Me)
        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.TELTANORCalendarButtonAtLeft)
        Me._SSManager.SetUpStatusStrips(True,
                                           True,
                                           True, False,
                                           False, False, True, True,
                                           True,
                                           TELTANORStatusStripMode.ALL, DATA_FORM_MODE.VIEW)
        ClearDatesOnForm(Me)
        Me.PopulateSelectBy()
    End Sub

    ''' <summary>
    ''' Zero dates in the preset are skipped, which leaves the pickers as they are instead of
    ''' writing an empty date into them. The retain menu check follows the preset's RetainPresets
    ''' flag.
    ''' </summary>
    Private Sub LoadPresets()
        With Me.CurrPresets

            If .RetainPresets Then
                Me.tsmRetainParameters.Checked = True
            Else
                Me.tsmRetainParameters.Checked = False
            End If
            Me.chkPrintDistTotals.Checked = .PrintDistrictTotals
            If Not isZeroDate(.StartingDate) Then Me.qdtStartDate.Value = .StartingDate
            If Not isZeroDate(.EndingDate) Then Me.qdtEndDate.Value = .EndingDate
            Me.cmbSelectBy.SelectItemByTag(.SelectBy)
        End With
    End Sub

    ''' <summary>
    ''' Stores only the report values. RetainPresets is kept in step by the Retain/ClearOnExit menu
    ''' handling instead.
    ''' </summary>
    Private Sub SavePresets()
        With Me.CurrPresets
            .PrintDistrictTotals = Me.chkPrintDistTotals.Checked
            .StartingDate = Me.qdtStartDate.DateOnScreen
            .EndingDate = Me.qdtEndDate.DateOnScreen
            .SelectBy = CType(Me.cmbSelectBy.GetSelectedListItemTag, String)
        End With
    End Sub

    Private Sub ClearPresets()
        Me.CurrPresets.ClearPreset()
    End Sub

    ''' <summary>
    ''' The tags "I", "E" and "C" become the request's SelectBy character. SelectedIndex -1 leaves
    ''' no choice made, so ValidateData makes the user pick one.
    ''' </summary>
    Private Sub PopulateSelectBy()
        With Me.cmbSelectBy
            .Clear()

            .AddItem("I - Issue Date", "I")
            .AddItem("E - Entered Date of Cancel", "E")
            .AddItem("C - Cancel Date", "C")
            .SelectedIndex = -1
        End With
    End Sub

    ''' <summary>
    ''' The button is disabled while SaveData runs. CentralEnabledChangedHandler mirrors the change
    ''' onto the matching menu item.
    ''' </summary>
    Private Sub SubmitJob(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.tsbSubmitJob.Enabled = False
        Me.DisplayStatus("Submitting report. Please wait...")
        Me.SaveData()
        Me.tsbSubmitJob.Enabled = True
    End Sub

    ''' <summary>
    ''' The key combinations appear only in the tooltip text. Menu items get the same icons so both
    ''' entry points look alike.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()

        'Setup toolbar
        'save report preset
        Me.tsbSaveReportPreset.Image = GetTELTANORIcon("icoDISJ24").ToBitmap
        Me.tsbSaveReportPreset.ToolTipText = "Save report preset" & " [Ctrl+A]"

        'retrieve report preset
        Me.tsbRetrieveReportPreset.Image = GetTELTANORIcon("icoOPEN24").ToBitmap
        Me.tsbRetrieveReportPreset.ToolTipText = "Retrieve report preset" & " [Ctrl+T]"

        'print screen
        Me.tsbPrintScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrintScreen.ToolTipText = "Print screen [F11]"

        'undo changes
        Me.tsbUndoChanges.Image = GetTELTANORIcon("icoUNDO24").ToBitmap
        Me.tsbUndoChanges.ToolTipText = "Undo changes" & " [Ctrl+U]"

        'reset
        Me.tsbReset.Image = GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        Me.tsbReset.ToolTipText = "Reset back to defaults" & " [Ctrl+R]"

        'submit job
        Me.tsbSubmitJob.Image = GetTELTANORIcon("icoEXECUTE24").ToBitmap
        Me.tsbSubmitJob.ToolTipText = "Submit job [Ctrl+S]"

        'now menus
        'save report preset
        Me.tsmSaveReportPreset.Image = GetTELTANORIcon("icoDISJ24").ToBitmap

        'retrieve report preset
        Me.tsmRetrieveReportPreset.Image = GetTELTANORIcon("icoOPEN24").ToBitmap

        'print screen
        Me.tsmPrintScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        'undo changes
        Me.tsmUndoChanges.Image = GetTELTANORIcon("icoUNDO24").ToBitmap

        'reset
        Me.tsmReset.Image = GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap

        'submit job
        Me.tsmSubmitJob.Image = GetTELTANORIcon("icoEXECUTE24").ToBitmap

    End Sub
#End Region

#Region " Virtual mustoverride implementations "
    ''' <summary>
    ''' Returns every parameter to blank. Any exception from the controls is ignored.
    ''' </summary>
    Public Overrides Sub ClearForm()
        Try
            Me.chkPrintDistTotals.Checked = False
            Me.qdtStartDate.ClearDate()
            Me.qdtEndDate.ClearDate()
            Me.cmbSelectBy.SelectedIndex = -1
        Catch ex As Exception
        End Try
    End Sub

    Public Overrides Sub CloseForm()
        Me.Close()
    End Sub


    Public Overrides Sub CloseForm(ByVal caller As Object)
        Me.Close()
    End Sub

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
    ''' Sends the message to the status strip manager created in PerformStartupChores.
    ''' </summary>
    Public Overrides Sub DisplayStatus(ByVal msg As String)
        Me.SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' The only place the Curr* report values are written, because their setters are private.
    ''' SelectBy is Nothing while no item is selected.
    ''' </summary>
    Public Overrides Sub GetData()
        Me.CurrPrintDistrictTotals = Me.chkPrintDistTotals.Checked
        Me.CurrStartDate = Me.qdtStartDate.DateOnScreen
        Me.CurrEndDate = Me.qdtEndDate.DateOnScreen
        Me.CurrSelectBy = CStr(Me.cmbSelectBy.GetSelectedListItemTag())
    End Sub

    Public Overrides Sub GetData(ByVal parms As Object)
        Me.GetData()
    End Sub

    Public Overrides Property HatchColor() As System.Drawing.Color

    ''' <summary>
    ''' Dist and FY come from the signed-in user and the site is fixed at "0000". The response is
    ''' kept so the job script viewer can open it later, and its text is shown in the status strip.
    ''' The return value is the response's IsOK, or False when validation fails.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean
        If Not Me.ValidateData() Then Return False
        Dim reqParms As WAR510RequestParms = New WAR510RequestParms(TELTANORClass.UserDiNo, TELTANORClass.UserYear, Me.CurrPrintDistrictTotals, Me.CurrStartDate,
                                                Me.CurrEndDate, Me.CurrSelectBy, "0000")

        ' CMD, OPT and STATUS are the constant codes declared at the end of the class.
        Me.CurrReportRequestResponse = ReportLauncher.RequestReport(EntryPoint._MySocketProxy, reqParms, CMD, OPT, STATUS)
        Me.DisplayStatus(Me.CurrReportRequestResponse.ToString())
        Return Me.CurrReportRequestResponse.IsOK
    End Function

    Public Overrides Function SaveData(ByVal data As Object) As Boolean
        Return SaveData()
    End Function

    Public Overrides Sub SetFormMode()

    End Sub

    Public Overrides Sub SetFormMode(ByVal mode As DATA_FORM_MODE)

    End Sub

    ''' <summary>
    ''' The checks run in order and the first failure sets the status message, moves focus and
    ''' returns False. For example, with a select-by chosen, start 01/10 and end 01/05, both dates
    ''' are non-zero, so the range check fails and focus goes to the starting date.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean
        Me.GetData()
        If String.IsNullOrEmpty(Me.CurrSelectBy) Then
            Me.DisplayStatus("Please select the date type")
            Me.cmbSelectBy.Focus()
            Return False
        End If
        If isZeroDate(Me.CurrStartDate) Then
            Me.DisplayStatus("Please enter the 'Starting date'")
            Me.qdtStartDate.MaskedTB.Focus()
            Return False
        End If
        If isZeroDate(Me.CurrEndDate) Then
            Me.DisplayStatus("Please enter the 'Ending date'")
            Me.qdtEndDate.MaskedTB.Focus()
            Return False
        End If
        If Me.CurrEndDate < Me.CurrStartDate Then
            Me.DisplayStatus("'Ending date' can't be less than 'Starting date'")
            Me.qdtStartDate.MaskedTB.Focus()
            Return False
        End If
        Return True
    End Function

    Public Overrides Function ValidateData(ByVal data As Object) As Boolean
        Return Me.ValidateData()
    End Function

#End Region

#Region " Properties "
    Friend ReadOnly Property CurrPresets() As WarrantPresets.WAR510Presets
        Get
            Return Me._currPresets
        End Get
    End Property

#Region " Report parameters "
    ''' <summary>
    ''' Backing fields for the values GetData captures. They start as "unset": False, ZERO_DATE and
    ''' Nothing.
    ''' </summary>
    Private _currPrintDistrictTotals As Boolean = False
    Private _currStartDate As Date = TELTANORDateTimePicker.ZERO_DATE
    Private _currSelectBy As String = Nothing

    Public Property CurrReportRequestResponse() As ReportLauncher.ReportRequestResponse

    ''' <summary>
    ''' Unlike the other Curr* values, this auto-property has a public setter.
    ''' </summary>
    Public Property CurrEndDate() As Date = TELTANORDateTimePicker.ZERO_DATE

    Public Property CurrPrintDistrictTotals() As Boolean
        Get
            Return Me._currPrintDistrictTotals
        End Get
        Private Set(ByVal value As Boolean)
            Me._currPrintDistrictTotals = value
        End Set
    End Property

    Public Property CurrStartDate() As Date
        Get
            Return Me._currStartDate
        End Get
        Private Set(ByVal value As Date)
            Me._currStartDate = value
        End Set
    End Property

    Public Property CurrSelectBy() As String
        Get
            Return Me._currSelectBy
        End Get
        Private Set(ByVal value As String)
            Me._currSelectBy = value
        End Set
    End Property
#End Region

    Private _caller As Object

    Public Property Caller() As Object
        Get
            Return Me._caller
        End Get
        Private Set(ByVal value As Object)
            Me._caller = value
        End Set
    End Property

    Private _currReportReqParms As WAR510RequestParms
    Private _SSManager As TELTANORStatusStripManager

    Public ReadOnly Property SSManager() As TELTANORStatusStripManager
        Get
            Return Me._SSManager
        End Get
    End Property

    Public Property CurrReportReqParms() As WAR510RequestParms
        Get
            Return Me._currReportReqParms
        End Get
        Private Set(ByVal value As WAR510RequestParms)
            Me._currReportReqParms = value
        End Set
    End Property
#End Region

#Region " Centralized event handlers for menus and toolstrip buttons "
    ''' <summary>
    ''' Gives the toolstrip focus when the mouse enters it. Any failure to focus is ignored.
    ''' </summary>
    Private Sub tsMain_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain.MouseEnter
        Try
            Me.tsMain.Focus()
        Catch ex As Exception

        End Try
    End Sub

    'central click event handler
    Private Sub CentralClickHandler(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
       tsmRetrieveReportPreset.Click, _
       tsbRetrieveReportPreset.Click, _
       tsmSaveReportPreset.Click, _
       tsbSaveReportPreset.Click, _
       tsmViewJobScript.Click, _
       tsmUndoChanges.Click, _
       tsbUndoChanges.Click, _
       tsbSubmitJob.Click, _
       tsmSubmitJob.Click, _
       tsmShowStatus.Click, _
       tsmClose.Click, _
       tsbPrintScreen.Click, _
       tsmPrintScreen.Click, _
       tsbReset.Click, _
       tsmReset.Click, _
       tsmRetainParameters.Click, _
       tsmClearOnExit.Click
        ' Dispatch goes by substring of the item's Name. The comparison is case-sensitive and the
        ' first matching branch wins, so "Preset" never matches "Reset" and tsb/tsm pairs share
        ' one branch.
        If sender Is Nothing Then Return

        Dim tsi As ToolStripItem = TryCast(sender, ToolStripItem)
        If tsi IsNot Nothing Then
            With tsi
                Dim name As String = (tsi.Name)
                'submit job
                If name.Contains("Submit") Then
                    Me.SubmitJob(sender, e)

                ElseIf name.Contains("Status") Then
                    'show status bar
                    ShowStatus("Client server activity")

                ElseIf name.Contains("JobScript") Then
                    'view job script
                    If Me.CurrReportRequestResponse IsNot Nothing Then
                        frmJobScriptViewer.DisplayJobScript(Me, Me.CurrReportRequestResponse.JobNumber, Me.CurrReportRequestResponse.JobScriptInfo)
                    Else
                        MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation, "No job")
                    End If
                ElseIf name.Contains("Retain") Then
                    'retain parameters
                    Me.tsmRetainParameters.Checked = Not Me.tsmRetainParameters.Checked
                    If Me.tsmRetainParameters.Checked Then
                        Me.tsmClearOnExit.Checked = False
                    End If
                    Me.CurrPresets.RetainPresets = Me.tsmRetainParameters.Checked
                ElseIf name.Contains("ClearOnExit") Then
                    'clear presets on exit
                    Me.tsmClearOnExit.Checked = Not Me.tsmClearOnExit.Checked
                    If Me.tsmClearOnExit.Checked Then
                        Me.tsmRetainParameters.Checked = False
                    End If
                    Me.CurrPresets.RetainPresets = Me.tsmRetainParameters.Checked
                ElseIf name.Contains("SaveReportPreset") Then
                    'save report preset
                    Me.tsmClearOnExit.Checked = False
                    Me.SavePresets()

                ElseIf name.Contains("RetrieveReportPreset") Then
                    'retrieve report preset
                    Me.LoadPresets()

                ElseIf name.Contains("Print") Then
                    'print screen
                    PrintForm(Me)

                ElseIf name.Contains("Undo") Then

                    'undochanges
                    Me.ClearForm()
                ElseIf name.Contains("Reset") Then
                    'reset 
                    Me.ClearForm()
                ElseIf name.Contains("Close") Then
                    'close 
                    Me.CloseForm(Me)
                End If
            End With
        End If
    End Sub

    'central enabled changed handler 
    Private Sub CentralEnabledChangedHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
       tsbRetrieveReportPreset.EnabledChanged, _
       tsbSaveReportPreset.EnabledChanged, _
       tsbUndoChanges.EnabledChanged, _
       tsbSubmitJob.EnabledChanged, _
       tsbPrintScreen.EnabledChanged, _
       tsbReset.EnabledChanged
        ' Mirrors a toolbar button's Enabled state onto the menu item of the same suffix, e.g.
        ' "tsbSubmitJob" → "tsmSubmitJob". Only the direct drop-down items of each top-level menu
        ' are searched.
        If sender Is Nothing Then Return
        Dim tsb As ToolStripButton = CType(sender, ToolStripButton)

        Dim search As String = "tsm" + tsb.Name.Substring(3)
        Dim tsi As ToolStripMenuItem = Nothing
        For ndx As Integer = 0 To MenuStrip1.Items.Count - 1
            Try
                ' A top-level item that is not a ToolStripMenuItem fails the cast and is skipped.
                ' A missing key returns Nothing from the collection's string indexer.
                tsi = CType(CType(MenuStrip1.Items.Item(ndx), ToolStripMenuItem).DropDownItems(search), ToolStripMenuItem)
            Catch ex As Exception
                Continue For
            End Try
            If tsi Is Nothing Then Continue For
            tsi.Enabled = tsb.Enabled
        Next
    End Sub

#End Region

    ''' <summary>
    ''' The save runs before the clear, so if both flags are set the presets end up cleared.
    ''' </summary>
    Private Sub frmWAR510_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'keep report parameters for the session
        If Me.CurrPresets.RetainPresets Then
            Me.SavePresets()
        End If
        If Me.tsmClearOnExit.Checked Then
            Me.ClearPresets()
        End If

    End Sub

    ''' <summary>
    ''' Any key press the form receives removes the last status message.
    ''' </summary>
    Private Sub frmWAR510_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            Me.DisplayStatus(Nothing)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fixed codes passed to ReportLauncher.RequestReport with every WAR510 request.
    ''' </summary>
    Private Const CMD As String = "11"
    Private Const OPT As String = "00"
    Private Const STATUS As String = "00"

End Class
