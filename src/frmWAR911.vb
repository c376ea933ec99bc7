' A form that collects a report title, a sort option and a date range, checks them, and submits
' them as a fixed-width request through ReportLauncher. A submit click runs SubmitJob, then
' SaveData, then ValidateData; ValidateData calls GetData, which builds a new WAR911RequestParms
' from the screen. If validation passes, SaveData sends that request with CMD, OPT and STATUS and
' keeps the response for the job-script viewer. The screen values can also be copied to and from
' the presets object taken from WarrantPresets.DefaultWarrantPresets.WAR911. The retain and
' clear-on-exit menu checks decide what FormClosing does with those presets. Toolbar buttons and
' menu items share one click handler that dispatches on item names, and each button's enabled
' state is copied to the menu item with the matching name.
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines

Partial Public Class frmWAR911
    Inherits VirtualReportForm

    ''' <summary>
    ''' These three values are passed unchanged as the command, option and status arguments of
    ''' ReportLauncher.RequestReport in SaveData.
    ''' </summary>
    Private Const CMD As String = "11"
    Private Const OPT As String = "00"
    Private Const STATUS As String = "00"

    ''' <summary>
    ''' These fields are assigned to the inner masked text boxes of the two date pickers in
    ''' PerformStartupChores, which connects their Validating events to DateEdStart_Validating
    ''' through its Handles clause.
    ''' </summary>
    Private WithEvents DateEdStart As MaskedTextBox
    Private WithEvents DateEdEnd As MaskedTextBox

    Private _caller As Object
    Private _currReportReqParms As WAR911RequestParms
    ''' <summary>
    ''' This field stays Nothing until a SaveData call passes validation. After that it holds the
    ''' latest response, even a failed one, and the job-script menu item reads it.
    ''' </summary>
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse
    ''' <summary>
    ''' These fields back the Curr* properties below, whose setters are private.
    ''' </summary>
    Private _currPrintDistrictTotals As Boolean = False
    Private _currStartDate As Date = TELTANORDateTimePicker.ZERO_DATE
    Private _currEndDate As Date = TELTANORDateTimePicker.ZERO_DATE
    Private _currSelectBy As String = Nothing
    Private _currSortBy As String = Nothing
    Private _SSManager As TELTANORStatusStripManager
    ''' <summary>
    ''' The field is ReadOnly, so the reference never changes, but SavePresets and the menu toggles
    ''' change the members of the object it points to.
    ''' </summary>
    Private ReadOnly _currPresets As WarrantPresets.WAR911Presets = WarrantPresets.DefaultWarrantPresets.WAR911

    ''' <summary>
    ''' Both constructors follow the same order: the base constructor, then the designer's controls,
    ''' then PerformStartupChores, which needs those controls to exist.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal referenceNode As LinkNode, ByVal reportReq As ReportRequest)
        MyBase.New(caller, referenceNode, reportReq)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        PerformStartupChores()
    End Sub

    Public Sub New(ByVal caller As Object, ByVal reportReq As ReportRequest)
        MyBase.New(caller, reportReq)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        PerformStartupChores()
    End Sub

    ''' <summary>
    ''' The status strip manager is created here, before anything calls DisplayStatus, because
    ''' DisplayStatus uses SSManager without checking it.
    ''' </summary>
    Private Sub PerformStartupChores()
        SetupToolbarAndMenus()

        _SSManager = New TELTANORStatusStripManager(Me)
        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.QSSNET)
        _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANORStatusStripMode.DateOnScStatusStrip, DATA_FORM_MODE.CurrRcdMode)
        ClearDatesOnForm(Me)

        ' The sort list is left with no item selected, so ValidateData rejects a submission until
        ' the user chooses an order.
        PopulateSortBy()

        ' Assigning these WithEvents fields connects the Handles clause of DateEdStart_Validating,
        ' and the names are set because that handler branches on ed.Name.
        Me.DateEdStart = Me.qdtStartDate.MaskedTB
        DateEdStart.Name = "DateEdStart"
        Me.DateEdEnd = Me.qdtEndDate.MaskedTB
        DateEdEnd.Name = "DateEdEnd"
    End Sub

    ''' <summary>
    ''' This copies the stored presets onto the screen. A blank SortBy clears the sort selection,
    ''' the title is trimmed, and a zero date clears its picker instead of being shown.
    ''' </summary>
    Private Sub LoadPresets()
        With CurrPresets
            If .RetainPresets Then
                tsmRetainParameters.Checked = True
            Else
                tsmRetainParameters.Checked = False
            End If

            If Trim(.SortBy) <> "" Then
                SelectItemByTag(qcbSortOption, .SortBy)
            Else
                qcbSortOption.SelectedIndex = -1
            End If

            qtbReportTitle.Text = Trim(.ReportTitle)

            If Not isZeroDate(.StartingDate) Then
                ' When the preset date equals today, the picker is first moved to tomorrow so that
                ' the next assignment is a change of value. Any other date is assigned directly.
                If .StartingDate = Today Then
                    qdtStartDate.Value = GetTomorrow()
                End If

                qdtStartDate.Value = .StartingDate     ' Trick to get text in format mm/dd/yyyy
            Else
                qdtStartDate.ClearDate()
            End If

            If Not isZeroDate(.EndingDate) Then
                If .EndingDate = Today Then
                    qdtEndDate.Value = GetTomorrow()
                End If
                qdtEndDate.Value = .EndingDate     ' Trick to get text in format mm/dd/yyyy
            Else
                qdtEndDate.ClearDate()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only the screen fields are written here. RetainPresets is set by the menu toggles and by
    ''' ClearForm.
    ''' </summary>
    Private Sub SavePresets()
        With CurrPresets
            .ReportTitle = qtbReportTitle.Text
            .SortBy = GetSelectedListItemTag(qcbSortOption)
            .StartingDate = qdtStartDate.DateOnScreen
            .EndingDate = qdtEndDate.DateOnScreen
        End With
    End Sub

    Private Sub ClearPresets()
        CurrPresets.ClearPreset()
    End Sub

    ''' <summary>
    ''' Each item's tag ("1" or "2") is what GetSelectedListItemTag returns and what fills the
    ''' one-character sort field of the request. Either tag passes the IsNumeric check in
    ''' ValidateData.
    ''' </summary>
    Private Sub PopulateSortBy()
        With qcbSortOption
            .Clear()
            .AddItem("1 - DI/Name", "1")
            .AddItem("2 - DI/Warrant", "2")
            .SelectedIndex = -1
        End With
    End Sub

    ''' <summary>
    ''' Disabling the button blocks a second submit while SaveData runs.
    ''' CentralEnabledChangedHandler copies the disabled state to tsmSubmitJob as well.
    ''' </summary>
    Private Sub SubmitJob(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.tsbSubmitJob.Enabled = False
        ' SaveData replaces this message with either the validation message or the text of the
        ' response.
        DisplayStatus("Submitting report. Please wait...")

        SaveData()

        Me.tsbSubmitJob.Enabled = True
    End Sub

    ''' <summary>
    ''' Configures the toolbar buttons
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetupToolbarAndMenus()
        ' Each button's name after "tsb" matches a menu item named with "tsm" and the same suffix.
        ' CentralEnabledChangedHandler depends on that match.
        Me.tsbSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        Me.tsbSaveReportPreset.ToolTipText = "Save report preset [Ctrl+A]"
        Me.tsbRetrieveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        Me.tsbRetrieveReportPreset.ToolTipText = "Retrieve report preset [Ctrl+T]"
        Me.tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrintScreen.ToolTipText = "Print screen [F11]"
        Me.tsbUndoChanges.Image = TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap
        Me.tsbUndoChanges.ToolTipText = "Undo changes [Ctrl+U]"
        Me.tsbReset.Image = TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        Me.tsbReset.ToolTipText = "Reset back to defaults [Ctrl+R]"
        Me.tsbSubmitJob.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap
        Me.tsbSubmitJob.ToolTipText = "Submit job [Ctrl+S]"

        ' Menus
        Me.tsmSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        Me.tsmRetrieveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsmUndoChanges.Image = TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap
        Me.tsmReset.Image = TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        Me.tsmSubmitJob.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap
    End Sub

    ''' <summary>
    ''' This resets the screen and leaves the presets object untouched, except RetainPresets,
    ''' which follows the retain check. Any exception is swallowed.
    ''' </summary>
    Public Overrides Sub ClearForm()
        Try
            qdtStartDate.ClearDate()
            qdtStartDate.ClearDate()
            qdtEndDate.ClearDate()
            qdtEndDate.ClearDate()
            ' A reset or undo turns retain on and clear-on-exit off. Closing the form afterwards
            ' therefore runs SavePresets, which saves the cleared screen over the stored presets.
            tsmRetainParameters.Checked = True
            tsmClearOnExit.Checked = False
            CurrPresets.RetainPresets = tsmRetainParameters.Checked
            qcbSortOption.SelectedIndex = -1
            qtbReportTitle.Text = ""
        Catch ex As Exception

        End Try
    End Sub

    Public Overrides Sub CloseForm()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The caller argument is ignored, so both overloads just close the form.
    ''' </summary>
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
    ''' Callers clear the status message by passing "" or Nothing.
    ''' </summary>
    Public Overrides Sub DisplayStatus(ByVal msg As String)
        SSManager.setStatusMessage(msg)
    End Sub

    Public Overrides Sub GetData()
        ' A fresh request is made on each call. District and year come from TELTANORClass, and the
        ' site is always "0000" here.
        _currReportReqParms = New WAR911RequestParms(TELTANORClass.UserDiNo, TELTANORClass.UserYear, "0000")
        ' SortBy receives the tag of the selected item. If that comes back as Nothing, the
        ' request's setter stores a single space, which then fails IsNumeric in ValidateData.
        With _currReportReqParms
            .ReportTitle = qtbReportTitle.Text
            .SortBy = GetSelectedListItemTag(qcbSortOption)
            .StartDate = qdtStartDate.DateOnScreen
            .EndDate = qdtEndDate.DateOnScreen
        End With

    End Sub

    ''' <summary>
    ''' The parms argument is ignored, and the request is always rebuilt from the screen.
    ''' </summary>
    Public Overrides Sub GetData(ByVal parms As Object)
        GetData()
    End Sub

    Public Overrides Property HatchColor() As System.Drawing.Color

    ''' <summary>
    ''' ValidateData calls GetData, so the request sent here always reflects the screen as it is at
    ''' submit time. When validation fails, nothing is sent and the message that ValidateData
    ''' displayed stays on the status strip.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean
        If ValidateData() Then
            ' The response replaces any earlier one whether or not IsOK is True, so the job-script
            ' viewer always shows the latest attempt.
            CurrReportRequestResponse = ReportLauncher.RequestReport(EntryPoint._MySocketProxy, _currReportReqParms, frmWAR911.CMD, OPT, STATUS)

            DisplayStatus(CurrReportRequestResponse.ToString)
            SaveData = CurrReportRequestResponse.IsOK
        Else
            SaveData = False
        End If
    End Function

    Public Overrides Function SaveData(ByVal data As Object) As Boolean
        Return SaveData()
    End Function

    Public Overrides Sub SetFormMode()

    End Sub

    Public Overrides Sub SetFormMode(ByVal mode As DATA_FORM_MODE)

    End Sub

    ''' <summary>
    ''' The checks run in a fixed order: a start date is required, a blank end date becomes the
    ''' start date, an end before the start is rejected, and the sort tag must be numeric. For
    ''' example, a start date with a blank end date gives a one-day range, and it passes if sort "1"
    ''' or "2" is chosen.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean
        GetData()
        With _currReportReqParms
            If isZeroDate(.StartDate) Then
                qdtStartDate.MaskedTB.Focus()
                DisplayStatus("Please enter the 'Starting date'")
                Return False
            Else
                If isZeroDate(.EndDate) Then
                    ' The picker is updated together with the request, so the screen shows the end
                    ' date that will actually be sent.
                    qdtEndDate.Value = .StartDate
                    .EndDate = .StartDate
                End If
                ' When the range is reversed, focus goes to the start-date picker rather than the
                ' end-date picker.
                If .EndDate < .StartDate Then
                    qdtStartDate.MaskedTB.Focus()
                    DisplayStatus("'Ending date' can't be less than 'Starting date'")
                    Return False
                Else
                    If Not IsNumeric(.SortBy) Then
                        qcbSortOption.Focus()
                        DisplayStatus("Please select the sort order")
                        Return False
                    End If
                End If
            End If
        End With

        Return True
    End Function

    Public Overrides Function ValidateData(ByVal data As Object) As Boolean
        Return ValidateData()
    End Function

    Friend ReadOnly Property CurrPresets As WarrantPresets.WAR911Presets
        Get
            Return _currPresets
        End Get
    End Property

    ''' <summary>
    ''' SaveData replaces this response on each submission that passes validation.
    ''' </summary>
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

    Public Property CurrSortBy As String
        Get
            Return _currSortBy
        End Get
        Private Set(value As String)
            _currSortBy = value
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

    Public ReadOnly Property SSManager As TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property

    Public Property CurrReportReqParms As WAR911RequestParms
        Get
            Return _currReportReqParms
        End Get
        Private Set(value As WAR911RequestParms)
            _currReportReqParms = value
        End Set
    End Property

    ''' <summary>
    ''' This is a fixed-width request record produced by ToString. The parameterless constructor is
    ''' private, so every instance must be given a district and a fiscal year.
    ''' </summary>
    Public Class WAR911RequestParms
        Implements IReportRequestParms
        ''' <summary>
        ''' SIZE is only the starting capacity of the StringBuilder; it does not limit the length of
        ''' the record that ToString produces.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = 4000

        Private Sub New()
        End Sub

        Public Sub New(ByVal dist As String, ByVal fy As String, Optional ByVal siteNumber As String = "0000")
            Me.Dist = dist
            Me.FY = fy
            Me.SiteNumber = siteNumber
        End Sub

        ''' <summary>
        ''' Fields are appended in this order: district fixed to 3 characters with "0" fill, the
        ''' year from getFullYear, the site number as it stands, the stream file and trimmed title
        ''' each fixed to 30 characters with space fill, a one-character sort, the two dates from
        ''' getMMDDYYDateFromDate, and the blank reserved area. For example, a district "7" still
        ''' takes 3 characters, and a title longer than 30 characters still occupies 30.
        ''' </summary>
        Public Function ToString() As String Implements IReportRequestParms.ToString
            Dim myReq As New System.Text.StringBuilder(SIZE)

            myReq.Append(GetFixedLengthString(Me.Dist, 3, "0"c, False))
            myReq.Append(getFullYear(Me.FY))
            ' Unlike the fields around it, the site number is not forced to a fixed width, so a
            ' value that is not four characters long changes the offset of every later field.
            myReq.Append(Me.SiteNumber)
            myReq.Append(GetFixedLengthString(Me.StreamFile, 30, " "c, True))
            myReq.Append(GetFixedLengthString(Me._ReportTitle.Trim, 30, " "c, True))
            myReq.Append(GetFixedLengthString(Me._sortBy.Trim, 1, " "c, True))
            myReq.Append(getMMDDYYDateFromDate(Me._startDate))
            myReq.Append(getMMDDYYDateFromDate(Me._endDate))
            myReq.Append(Me._rfu)

            Return myReq.ToString
        End Function

        Dim _dist As String
        Dim _FY As String
        Dim _siteNumber As String = "0000"
        ''' <summary>
        ''' The default stream file is written through the same 30-character fixed-width step as the
        ''' title.
        ''' </summary>
        Dim _streamFile As String = "WAR911ST.!PJSCH.!PACT"
        Dim _rfu As String = Space(3916)    ' Must always be blank

        Public Property Dist() As String
            Get
                Return _dist
            End Get
            Set(ByVal Value As String)
                _dist = Value
            End Set
        End Property

        Public Property FY() As String
            Get
                Return _FY
            End Get
            Set(ByVal Value As String)
                _FY = Value
            End Set
        End Property

        Public Property SiteNumber() As String
            Get
                Return _siteNumber
            End Get
            Set(ByVal Value As String)
                _siteNumber = Value
            End Set
        End Property

        Public Property StreamFile() As String
            Get
                Return _streamFile
            End Get
            Set(ByVal Value As String)
                _streamFile = Value
            End Set
        End Property

        Dim _ReportTitle As String = Space(30)
        Public Property ReportTitle As String
            Get
                Return _ReportTitle
            End Get
            Set(value As String)
                _ReportTitle = value
            End Set
        End Property

        Dim _startDate As Date = TELTANORDateTimePicker.ZERO_DATE
        Public Property StartDate As Date
            Get
                Return _startDate
            End Get
            Set(value As Date)
                _startDate = value
            End Set
        End Property

        Dim _endDate As Date = TELTANORDateTimePicker.ZERO_DATE
        Public Property EndDate As Date
            Get
                Return _endDate
            End Get
            Set(value As Date)
                _endDate = value
            End Set
        End Property
        ''' <summary>
        ''' The default single space and the setter's mapping of Nothing to a space both ensure that
        ''' _sortBy.Trim in ToString always has a string to work on.
        ''' </summary>
        Dim _sortBy As String = Space(1)
        Public Property SortBy As String
            Get
                Return _sortBy
            End Get
            Set(value As String)
                If value Is Nothing Then value = " "
                _sortBy = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Moving the mouse over the toolbar gives it focus, and any exception from Focus is ignored.
    ''' </summary>
    Private Sub tsMain_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMain.MouseEnter
        Try
            tsMain.Focus()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The sender's Name is tested against keyword substrings from top to bottom, and the first
    ''' match wins. Contains is case-sensitive, so names ending in "Preset" do not match the "Reset"
    ''' test, and both preset items are matched earlier anyway.
    ''' </summary>
    Private Sub CentralClickHandler(sender As Object, e As EventArgs) Handles _
        tsbSaveReportPreset.Click, tsbRetrieveReportPreset.Click, tsbUndoChanges.Click, tsbReset.Click, tsbPrintScreen.Click, tsbSubmitJob.Click _
        , tsmReset.Click, tsmPrintScreen.Click, tsmUndoChanges.Click, tsmSaveReportPreset.Click, tsmRetrieveReportPreset.Click, tsmSubmitJob.Click _
        , tsmClose.Click, tsmRetainParameters.Click, tsmClearOnExit.Click, tsmViewJobScript.Click, tsmShowStatus.Click
        If sender Is Nothing Then Return

        Dim tsi = TryCast(sender, ToolStripItem)
        If tsi Is Nothing Then Return
        Dim name As String = tsi.Name
        ' A new item whose name contains an earlier keyword, such as "Status" or "Print", would be
        ' routed to that earlier branch.
        If name.Contains("Submit") Then
            SubmitJob(sender, e)
        ElseIf name.Contains("Status") Then
            TELTANORGlobal.ShowStatus("Client server activity")
        ElseIf name.Contains("JobScript") Then
            ' Until a request has been sent, there is no response to show, so the user gets a
            ' message box instead.
            If CurrReportRequestResponse IsNot Nothing Then
                frmJobScriptViewer.DisplayJobScript(Me, CurrReportRequestResponse.JobNumber, CurrReportRequestResponse.JobScriptInfo)
            Else
                MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "No job")
            End If
        ElseIf name.Contains("Retain") Then
            ' Toggle the retain parameters
            tsmRetainParameters.Checked = Not tsmRetainParameters.Checked
            If tsmRetainParameters.Checked Then tsmClearOnExit.Checked = False
            CurrPresets.RetainPresets = tsmRetainParameters.Checked
        ElseIf name.Contains("ClearOnExit") Then
            ' Toggle the clear on exit
            tsmClearOnExit.Checked = Not tsmClearOnExit.Checked
            If tsmClearOnExit.Checked Then tsmRetainParameters.Checked = False
            CurrPresets.RetainPresets = tsmRetainParameters.Checked
        ElseIf name.Contains("SaveReportPreset") Then
            ' Saving turns clear-on-exit off, so closing the form does not wipe presets that were
            ' just saved.
            tsmClearOnExit.Checked = False
            SavePresets()
        ElseIf name.Contains("RetrieveReportPreset") Then
            LoadPresets()
        ElseIf name.Contains("Print") Then
            PrintForm(Me)
        ElseIf name.Contains("Undo") Then
            ' Undo and Reset both run ClearForm, so the two items behave the same.
            ClearForm()
        ElseIf name.Contains("Reset") Then
            ClearForm()
        ElseIf name.Contains("Close") Then
            CloseForm(Me)
        End If
    End Sub

    ''' <summary>
    ''' This copies a button's Enabled state onto the menu item named "tsm" plus the button's name
    ''' minus its first three characters; for example, tsbSubmitJob maps to tsmSubmitJob. Every
    ''' top-level menu is searched.
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(sender As Object, e As EventArgs) Handles tsbSaveReportPreset.EnabledChanged,
        tsbRetrieveReportPreset.EnabledChanged, tsbUndoChanges.EnabledChanged, tsbReset.EnabledChanged, tsbPrintScreen.EnabledChanged,
        tsbSubmitJob.EnabledChanged
        If sender Is Nothing Then Return

        ' Every event wired to this handler comes from a ToolStripButton, which DirectCast
        ' requires.
        Dim tsb = DirectCast(sender, ToolStripButton)
        Dim menuName As String = "tsm" + tsb.Name.Substring(3)
        Dim tsm As ToolStripMenuItem = Nothing
        For k = 0 To MenuStrip1.Items.Count - 1
            Try
                ' A top-level item that is not a ToolStripMenuItem, or a drop-down entry of
                ' another type, throws here, and that menu is skipped.
                tsm = DirectCast(DirectCast(MenuStrip1.Items(k), ToolStripMenuItem).DropDownItems(menuName), ToolStripMenuItem)
            Catch ex As Exception
                Continue For
            End Try

            If tsm IsNot Nothing Then tsm.Enabled = tsb.Enabled
        Next
    End Sub

    ''' <summary>
    ''' Presets are saved first and cleared second. If both checks were ever on, the presets would
    ''' end up cleared.
    ''' </summary>
    Private Sub frmWAR911_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CurrPresets.RetainPresets Then SavePresets()
        If tsmClearOnExit.Checked Then ClearPresets()
    End Sub

    ''' <summary>
    ''' Any key press that reaches the form clears the status message.
    ''' </summary>
    Private Sub frmWAR911_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            DisplayStatus(Nothing)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Alt and Control combinations always pass through. With Shift held, only navigation and
    ''' editing keys pass, so shifted digits are blocked. Without Shift, digits from both the top
    ''' row and the number pad pass, along with editing keys. The empty Case branches are what let
    ''' those keys through.
    ''' </summary>
    Private Sub qtbWarrant1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        If e.Alt Or e.Control Then Exit Sub

        If e.Shift Then
            Select Case e.KeyCode
                Case Keys.Tab, Keys.Insert, Keys.Delete, Keys.End, Keys.Home, Keys.Left, Keys.Up, Keys.Right, Keys.Down
                Case Else
                    e.SuppressKeyPress = True
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Back, Keys.Tab, Keys.Delete, Keys.End, Keys.Home, Keys.Left, Keys.Up, Keys.Right, Keys.Down, Keys.D0 To Keys.D9, Keys.NumPad0 To Keys.NumPad9
                Case Else
                    e.SuppressKeyPress = True
            End Select
        End If
    End Sub

    Private Sub qtbWarrant1_TextChanged(sender As Object, e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' A blank entry is emptied. A numeric entry shorter than 8 characters is trimmed and filled
    ''' with "0" to 8 characters; for example, "123" becomes an 8-character string. A longer numeric
    ''' entry is left as it is, and a non-numeric entry cancels validation so focus stays in the
    ''' box.
    ''' </summary>
    Private Sub qtbWarrant1_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
        Dim qtb As TELTANORTextBox
        Dim warrant1 As String

        qtb = TryCast(sender, TELTANORTextBox)
        warrant1 = qtb.Text

        DisplayStatus("")

        ' Warrant # 1
        If warrant1.Trim = "" Then
            qtb.Text = ""
        Else
            If IsNumeric(warrant1) Then
                If warrant1.Length < 8 Then
                    warrant1 = GetFixedLengthString(warrant1.Trim, 8, "0"c, False)
                    qtb.Text = warrant1
                End If
            Else
                DisplayStatus("Warrant number must be numeric")
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' A blank entry is emptied and a non-numeric entry is rejected. A numeric entry must be at
    ''' least 2 characters long: "7" is rejected as incomplete, while "07" is accepted unchanged.
    ''' </summary>
    Private Sub qtbDDPrefix_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
        Dim qtb As TELTANORTextBox
        Dim warrant1 As String

        qtb = TryCast(sender, TELTANORTextBox)
        warrant1 = qtb.Text

        DisplayStatus("")
        ' Direct deposit warrant
        If warrant1.Trim = "" Then
            qtb.Text = ""
        Else
            If IsNumeric(warrant1) Then
                If warrant1.Length < 2 Then
                    DisplayStatus("Direct deposit prefix incomplete")
                    e.Cancel = True
                End If
            Else
                DisplayStatus("Direct deposit prefix must be numeric")
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' TryCast is followed directly by a member call, so this handler works only when the sender is
    ''' a TELTANORTextBox.
    ''' </summary>
    Private Sub qtb_GotFocus(sender As Object, e As EventArgs)
        TryCast(sender, TELTANORTextBox).SelectAll()
    End Sub

    ''' <summary>
    ''' Dashes are removed, and then the entry must be numeric with exactly 9 digits before
    ''' FormatSSN rewrites it. For example, 8 digits with dashes is rejected as incomplete, and 10
    ''' digits is rejected as having too many.
    ''' </summary>
    Private Sub qtbSSN_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
        Dim qtb As TELTANORTextBox
        Dim ssn As String

        qtb = TryCast(sender, TELTANORTextBox)
        ssn = qtb.Text

        DisplayStatus("")
        If ssn.Trim = "" Then
            qtb.Text = ""
        Else
            ssn = Replace(ssn, "-", "")
            If IsNumeric(ssn) Then
                If ssn.Length = 9 Then
                    qtb.Text = FormatSSN(ssn)
                Else
                    If ssn.Length < 9 Then
                        DisplayStatus("SSN is incomplete")
                        e.Cancel = True
                    Else
                        If ssn.Length > 9 Then
                            DisplayStatus("SSN has too many digits")
                            e.Cancel = True
                        End If
                    End If
                End If
            Else
                DisplayStatus("SSN is not numeric")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' This handler runs only when the typed text parses as a date, and it then compares the two
    ''' pickers' DateOnScreen values. A reversed range only shows a warning without cancelling, so
    ''' focus can still leave; ValidateData makes the blocking check at submit time.
    ''' </summary>
    Private Sub DateEdStart_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DateEdStart.Validating, DateEdEnd.Validating
        Dim result As DateTime
        Dim ed As MaskedTextBox = TryCast(sender, MaskedTextBox)

        DisplayStatus("")
        If DateTime.TryParse(ed.Text, result) Then
            Dim sDate As TELTANORDateTimePicker = Me.qdtStartDate
            Dim eDate As TELTANORDateTimePicker = Me.qdtEndDate
            Dim d1 As DateTime = qdtStartDate.DateOnScreen
            Dim d2 As DateTime = qdtEndDate.DateOnScreen

            If Not isZeroDate(d1) AndAlso Not isZeroDate(d2) Then
                If d2 < d1 Then
                    DisplayStatus("End date cannot be less than Start date")
                End If

                Select Case ed.Name
                    Case "DateEdStart"
                    Case "DateEdEnd"
                End Select
            End If
        End If
    End Sub
End Class
