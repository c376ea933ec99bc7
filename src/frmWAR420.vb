' Collects a report title, two yes/no options and a date range, validates them, and submits a
' report request through ReportLauncher over the shared socket proxy. ValidateData calls GetData
' to copy the controls into the Curr* properties, and SaveData then builds a WAR420RequestParms
' from those properties. That nested class turns its values into one fixed-width record through
' its ToString. Startup, closing and the Retain/Clear-on-exit menu items load, save or clear the
' shared WAR420 preset object. Toolbar buttons and menu items share one click handler that
' dispatches on item name, and each button's enabled state is copied to its menu twin.
Imports System.Text
Imports TELTANORSystem
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Public Class frmWAR420
    Inherits VirtualReportForm


    ''' <summary>
    ''' Holds one request's parameters and turns them into the fixed-width record that
    ''' ReportLauncher sends; the private parameterless constructor forces callers to supply every
    ''' field.
    ''' </summary>
    Public Class WAR420RequestParms
        Implements IReportRequestParms
        Private Sub New()
        End Sub

        ''' <summary>
        ''' StreamFile is not a parameter, so it keeps its default unless a caller sets the property
        ''' afterwards.
        ''' </summary>
        Public Sub New(ByVal dist As String, ByVal fy As String, reptTitle As String, ByVal printDistTotals As Boolean, sortByFund As Boolean, startDate As Date, endDate As Date, Optional ByVal siteNumber As String = "0000")
            Me.Dist = dist
            Me.FY = fy
            Me.ReportTitle = reptTitle
            Me.PrintDistTotals = printDistTotals
            Me.SortByFund = sortByFund
            Me.StartDate = startDate
            Me.EndDate = endDate
            Me.SiteNumber = siteNumber

        End Sub

        ''' <summary>
        ''' Shadows rather than Overrides means only calls through a WAR420RequestParms or
        ''' IReportRequestParms reference reach this method; a call through an Object reference gets
        ''' Object.ToString.
        ''' </summary>
        Public Shadows Function ToString() As String Implements IReportRequestParms.ToString
            ' SIZE is only the builder's starting capacity; nothing here pads or trims the result
            ' to that length.
            Dim sb As StringBuilder = New StringBuilder(WAR420RequestParms.SIZE)
            ' Dist is fixed at three characters using '0' as the fill.
            sb.Append(GetFixedLengthString(Me.Dist, 3, "0"c, False))
            sb.Append(getFullYear(Me.FY))
            ' SiteNumber is appended without padding, so its length shifts every later field; the
            ' default "0000" is four characters.
            sb.Append(Me.SiteNumber)
            sb.Append(GetFixedLengthString(Me.StreamFile, 30, " "c, True))
            sb.Append(GetFixedLengthString(Me.ReportTitle, 30, " "c, True))
            sb.Append(BooleanToHPYesNo(Me.PrintDistTotals, False))
            sb.Append(BooleanToHPYesNo(Me.SortByFund, False))
            sb.Append(getMMDDYYDateFromDate(Me.StartDate))
            sb.Append(getMMDDYYDateFromDate(Me.EndDate))
            ' If getFullYear gives four digits, each flag one character and each date six, the
            ' fields before this add up to 85, and the 3915-space reserve brings the record to
            ' exactly 4000.
            sb.Append(Me._rfu)

            Return sb.ToString
        End Function

        Public Property Dist As String

        ''' <summary>
        ''' ZERO_DATE stands for "no date entered", and isZeroDate tests for it elsewhere in this
        ''' form.
        ''' </summary>
        Public Property EndDate As DateTime = TELTANORDateTimePicker.ZERO_DATE

        Public Property FY As String

        Public Property PrintDistTotals As Boolean = False

        Public Property ReportTitle As String = Nothing

        Public Property SortByFund As Boolean = False

        Public Property StartDate As DateTime = TELTANORDateTimePicker.ZERO_DATE

        Private _siteNumber As String = "0000"
        Public Property SiteNumber As String
            Get
                Return Me._siteNumber
            End Get
            Set(value As String)
                Me._siteNumber = value
            End Set
        End Property


        Private _streamFile As String = "WAR420ST.!PJSCH.!PACT"
        Public Property StreamFile As String
            Get
                Return _streamFile
            End Get
            Set(value As String)
                _streamFile = value
            End Set
        End Property

        Public Shared ReadOnly SIZE As Integer = 4000
        Private _rfu As String = Space(3915)
    End Class

    ''' <summary>
    ''' These three codes are passed to RequestReport alongside the parameters on every submission.
    ''' </summary>
    Private Const CMD As String = "11"
    Private Const OPT As String = "00"
    Private Const STATUS As String = "00"



    ''' <summary>
    ''' Exposes the WAR420 preset that LoadPresets reads and that SavePresets and ClearPresets
    ''' change.
    ''' </summary>
    Friend ReadOnly Property CurrPresets As WarrantPresets.WAR420Presets
        Get
            Return _currPresets
        End Get
    End Property


    ''' <summary>
    ''' Set by SaveData even when the request fails, and read by the "JobScript" menu action.
    ''' </summary>
    Public Property CurrReportRequestResponse As ReportLauncher.ReportRequestResponse
    ''' <summary>
    ''' The Curr* values are filled only by GetData, so they reflect the controls as of the last
    ''' validation.
    ''' </summary>
    Public Property CurrSortByFund As Boolean = False
    Public Property CurrReportTitle As String = Nothing
    Public Property CurrEndDate As DateTime = TELTANORDateTimePicker.ZERO_DATE

    Private _currPrintDistrictTotals As Boolean = False
    Public Property CurrPrintDistrictTotals As Boolean
        Get
            Return _currPrintDistrictTotals
        End Get
        Private Set(value As Boolean)
            _currPrintDistrictTotals = value
        End Set
    End Property

    Private _currStartDate As DateTime = TELTANORDateTimePicker.ZERO_DATE
    Public Property CurrStartDate As DateTime
        Get
            Return _currStartDate
        End Get
        Private Set(value As DateTime)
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
    ''' Assigned through its backing field in PerformStartupChores; until then DisplayStatus has no
    ''' manager to call.
    ''' </summary>
    Public ReadOnly Property SSManager As TELTANORStatusStripManager

    Private _currReportReqParms As WAR420RequestParms
    Public Property CurrReportReqParms As WAR420RequestParms
        Get
            Return _currReportReqParms
        End Get
        Private Set(value As WAR420RequestParms)
            _currReportReqParms = value
        End Set
    End Property

    ''' <summary>
    ''' The reference can't be replaced, but its contents are changed in place by SavePresets and
    ''' ClearPresets.
    ''' </summary>
    Private ReadOnly _currPresets As WarrantPresets.WAR420Presets = WarrantPresets.DefaultWarrantPresets.WAR420

    ''' <summary>
    ''' InitializeComponent must run before PerformStartupChores, which sets images and values on
    ''' the controls it creates.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal referenceNode As LinkNode, ByVal reportReq As ReportRequest)
        MyBase.New(caller, referenceNode, reportReq)

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        PerformStartupChores()

    End Sub

    Public Sub New(ByVal caller As Object, reportReq As ReportRequest)
        MyBase.New(caller, reportReq)

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        PerformStartupChores()

    End Sub

    ''' <summary>
    ''' The status strip manager is created before SetUpStatusStrips is called on it. Date pickers
    ''' are switched to masked text boxes before any date is cleared or loaded.
    ''' </summary>
    Private Sub PerformStartupChores()
        SetupToolbarAndMenus()
        _SSManager = New TELTANORStatusStripManager(Me)
        ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.MaskedTextBox)
        SSManager.SetUpStatusStrips(True, True, True, False, _
                                    False, False, True, _
                                    True, True, _
                                    TELTANORStatusStripMode.AssumeWritable, _
                                    DATA_FORM_MODE.DataInput_Mode)

        ClearDatesOnForm(Me)
        LoadPresets()
    End Sub

    ''' <summary>
    ''' Dates are cleared first, so a zero preset date leaves its picker empty instead of keeping
    ''' what the user typed. The title and both check boxes are always overwritten.
    ''' </summary>
    Private Sub LoadPresets()

        ClearDatesOnForm(Me)

        With Me.CurrPresets
            If .RetainPresets = True Then
                Me.tsmRetainParameters.Checked = True
            Else
                Me.tsmRetainParameters.Checked = False
            End If


            ' The title is saved untrimmed by SavePresets and trimmed here.
            Me.txtReportTitle.Text = Trim(.ReportTitle)
            Me.chkPrintDistTotals.Checked = .PrintDistrictTotals
            Me.chkSortByFund.Checked = .SortByFund
            If Not isZeroDate(.StartingDate) Then
                Me.qdtStartDate.Value = .StartingDate
            End If
            If Not isZeroDate(.EndingDate) Then
                Me.qdtEndDate.Value = .EndingDate
            End If
        End With

    End Sub


    ''' <summary>
    ''' Stores DateOnScreen, so an empty picker saves a zero date, which LoadPresets later treats as
    ''' "leave blank".
    ''' </summary>
    Private Sub SavePresets()
        With Me.CurrPresets
            .ReportTitle = Me.txtReportTitle.Text
            .PrintDistrictTotals = Me.chkPrintDistTotals.Checked
            .SortByFund = Me.chkSortByFund.Checked
            .StartingDate = Me.qdtStartDate.DateOnScreen
            .EndingDate = Me.qdtEndDate.DateOnScreen
        End With
    End Sub

    Private Sub ClearPresets()
        CurrPresets.ClearPreset()

    End Sub
    ''' <summary>
    ''' Disabling the button also disables tsmSubmitJob through CentralEnabledChangedHandler. The
    ''' button is re-enabled whether SaveData succeeds or not.
    ''' </summary>
    Private Sub SubmitJob(sender As Object, e As System.EventArgs)
        Me.tsbSubmitJob.Enabled = False
        ' SaveData replaces this message with either a validation message or the response text.
        DisplayStatus("Submitting report. Please wait...")
        SaveData()
        Me.tsbSubmitJob.Enabled = True
    End Sub

    ''' <summary>
    ''' Buttons get both images and tooltips; the matching menu items get only the images.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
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

        ' Setup menus
        Me.tsmSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        Me.tsmRetrieveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsmUndoChanges.Image = TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap
        Me.tsmReset.Image = TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        Me.tsmSubmitJob.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap

    End Sub

    ''' <summary>
    ''' Resets only the controls; the stored preset is untouched, and any exception is ignored. Both
    ''' Undo and Reset use this.
    ''' </summary>
    Public Overrides Sub ClearForm()
        Try
            Me.txtReportTitle.Clear()
            Me.chkPrintDistTotals.Checked = False
            Me.chkSortByFund.Checked = False
            Me.qdtStartDate.ClearDate()
            Me.qdtEndDate.ClearDate()
        Catch ex As Exception
        End Try
    End Sub

    Public Overrides Sub CloseForm()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The caller argument is ignored.
    ''' </summary>
    Public Overrides Sub CloseForm(caller As Object)
        Me.Close()
    End Sub

    ''' <summary>
    ''' A report form has nothing to delete; with no Return, the function yields False.
    ''' </summary>
    Public Overrides Function DeleteData() As Boolean

    End Function

    Public Overrides Function DeleteData(data As Object) As Boolean

    End Function

    Public Overrides Sub DisplayData()

    End Sub

    Public Overrides Sub DisplayData(data As Object)

    End Sub

    Public Overrides Sub DisplayData(data As Object, mode As DATA_FORM_MODE)

    End Sub

    Public Overrides Sub DisplayStatus(msg As String)
        Me.SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Copies the on-screen values into the Curr* properties that SaveData reads.
    ''' </summary>
    Public Overrides Sub GetData()
        Me.CurrReportTitle = Me.txtReportTitle.Text
        Me.CurrPrintDistrictTotals = Me.chkPrintDistTotals.Checked
        Me.CurrSortByFund = Me.chkSortByFund.Checked
        Me.CurrStartDate = Me.qdtStartDate.DateOnScreen
        Me.CurrEndDate = Me.qdtEndDate.DateOnScreen
    End Sub

    Public Overrides Sub GetData(parms As Object)
        GetData()
    End Sub

    Public Overrides Property HatchColor As System.Drawing.Color

    ''' <summary>
    ''' ValidateData runs GetData first, so the request is built from the values currently on
    ''' screen. The site number is always "0000", and district and year come from the signed-in
    ''' user.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean
        If Not ValidateData() Then Return False

        Dim cWarrantRange As New WAR420RequestParms(TELTANORClass.UserDiNo, TELTANORClass.UserYear, Me.CurrReportTitle, _
                                                   Me.CurrPrintDistrictTotals, _
                                                   Me.CurrSortByFund, _
                                                   Me.CurrStartDate, _
                                                   Me.CurrEndDate, _
                                                   "0000")
        Me.CurrReportRequestResponse = ReportLauncher.RequestReport(EntryPoint._MySocketProxy, _
                                                                 cWarrantRange, CMD, OPT, STATUS)
        ' The response text is shown whether or not the request succeeded; IsOK decides the return
        ' value.
        DisplayStatus(Me.CurrReportRequestResponse.ToString)
        Return Me.CurrReportRequestResponse.IsOK

    End Function

    Public Overrides Function SaveData(data As Object) As Boolean
        Return SaveData()

    End Function

    Public Overrides Sub SetFormMode()

    End Sub

    Public Overrides Sub SetFormMode(mode As DATA_FORM_MODE)

    End Sub

    ''' <summary>
    ''' Example: a start of 03/01 and an end of 02/28 fails the third test and puts focus on the
    ''' start date. Equal dates pass, because the comparison is strictly less-than.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean
        GetData()

        If (isZeroDate(Me.CurrStartDate)) Then
            DisplayStatus("Please enter the 'Starting date'")
            ' Focus goes to the masked text box because PerformStartupChores switched every date
            ' picker to the MaskedTextBox style.
            Me.qdtStartDate.MaskedTB.Focus()
            Return False
        ElseIf (isZeroDate(Me.CurrEndDate)) Then
            DisplayStatus("Please enter the 'Ending date'")
            Me.qdtEndDate.MaskedTB.Focus()
            Return False
        ElseIf (Me.CurrEndDate < Me.CurrStartDate) Then
            DisplayStatus("'Ending date' can't be less than 'Starting date'")
            Me.qdtStartDate.MaskedTB.Focus()
            Return False

        End If

        Return True
    End Function


    Public Overrides Function ValidateData(data As Object) As Boolean
        Return ValidateData()
    End Function

    ''' <summary>
    ''' Gives the toolstrip focus when the pointer enters it; any exception is ignored.
    ''' </summary>
    Private Sub tsMain_MouseEnter(sender As Object, e As EventArgs) Handles tsMain.MouseEnter
        Try
            Me.tsMain.Focus()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Button and menu names share the text after their tsb/tsm prefix, so both land in the same
    ''' case. Select Case True runs only the first case whose Contains test matches, and the match
    ''' is case-sensitive, so the order of the cases matters if names overlap.
    ''' </summary>
    Private Sub CentralClickHandler(sender As Object, e As EventArgs) Handles tsmSaveReportPreset.Click, tsmRetrieveReportPreset.Click, tsmPrintScreen.Click, tsmUndoChanges.Click, tsmReset.Click, tsmSubmitJob.Click, tsmClose.Click, tsmShowStatus.Click, tsmViewJobScript.Click, tsmClearOnExit.Click, tsmRetainParameters.Click, tsbSaveReportPreset.Click, tsbRetrieveReportPreset.Click, tsbPrintScreen.Click, tsbUndoChanges.Click, tsbReset.Click, tsbSubmitJob.Click
        If ((sender Is Nothing)) Then Return

        Dim mnu As ToolStripItem = TryCast(sender, ToolStripItem)
        If (mnu IsNot Nothing) Then
            Dim mnuName As String = mnu.Name
            Select Case True
                Case mnuName.Contains("Submit")
                    SubmitJob(sender, e)

                Case mnuName.Contains("Status")
                    TELTANORGlobal.ShowStatus("Client server activity")

                Case mnuName.Contains("JobScript")
                    ' A response exists only after a submission from this form instance,
                    ' successful or not.
                    If (CurrReportRequestResponse IsNot Nothing) Then
                        ' Show job script
                        frmJobScriptViewer.DisplayJobScript(Me, Me.CurrReportRequestResponse.JobNumber, Me.CurrReportRequestResponse.JobScriptInfo)
                    Else
                        MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation, "No job")
                    End If

                ' Retain and Clear-on-exit are kept mutually exclusive: switching one on switches
                ' the other off, while both may be off. The preset's RetainPresets flag always
                ' follows the Retain check.
                Case mnuName.Contains("Retain")
                    Me.tsmRetainParameters.Checked = Not Me.tsmRetainParameters.Checked
                    If (Me.tsmRetainParameters.Checked) Then Me.tsmClearOnExit.Checked = False
                    CurrPresets.RetainPresets = Me.tsmRetainParameters.Checked

                Case mnuName.Contains("ClearOnExit")
                    Me.tsmClearOnExit.Checked = Not Me.tsmClearOnExit.Checked
                    If (Me.tsmClearOnExit.Checked) Then Me.tsmRetainParameters.Checked = False
                    CurrPresets.RetainPresets = Me.tsmRetainParameters.Checked


                Case mnuName.Contains("SaveReportPreset")
                    ' Unticks Clear-on-exit so that a preset saved on purpose is not wiped when
                    ' the form closes.
                    Me.tsmClearOnExit.Checked = False
                    SavePresets()

                Case mnuName.Contains("RetrieveReportPreset")
                    LoadPresets()

                Case mnuName.Contains("Print")
                    PrintForm(Me)

                Case mnuName.Contains("Undo")
                    ClearForm()

                Case mnuName.Contains("Reset")
                    ClearForm()

                Case mnuName.Contains("Close")
                    CloseForm(Me)

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Copies a toolbar button's enabled state to its menu twin, for example tsbSubmitJob to
    ''' tsmSubmitJob.
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(sender As Object, e As EventArgs) Handles tsbSaveReportPreset.EnabledChanged, tsbSubmitJob.EnabledChanged, tsbPrintScreen.EnabledChanged, tsbRetrieveReportPreset.EnabledChanged, tsbUndoChanges.EnabledChanged, tsbReset.EnabledChanged

        If ((sender Is Nothing)) Then Exit Sub

        ' CType throws if the sender is not a ToolStripButton; only buttons are wired to this
        ' handler.
        Dim btn As ToolStripButton = CType(sender, ToolStripButton)
        Dim mnuname As String
        mnuname = "tsm" & btn.Name.Substring(3)

        ' Check for a matching item in the menus
        Dim mnu As ToolStripMenuItem = Nothing
        ' Each top-level menu's drop-down list is searched by name. Items that are not
        ' ToolStripMenuItem fail the cast and are skipped, and a name with no match yields
        ' Nothing.
        For ctr As Integer = 0 To Me.MenuStrip1.Items.Count - 1
            Try

                mnu = (CType(CType(Me.MenuStrip1.Items(ctr), ToolStripMenuItem).DropDownItems.Item(mnuname), ToolStripMenuItem))
            Catch ex As Exception
                Continue For
            End Try
            If (mnu IsNot Nothing) Then mnu.Enabled = btn.Enabled
        Next


    End Sub

    ''' <summary>
    ''' The save runs before the clear, so if both flags were set, the just-saved preset would be
    ''' cleared.
    ''' </summary>
    Private Sub frmWAR420_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.CurrPresets.RetainPresets Then SavePresets()
        If Me.tsmClearOnExit.Checked = True Then ClearPresets()
    End Sub

    ''' <summary>
    ''' Clears the status message when the form gets a key press, so an earlier validation message
    ''' goes away once the user types.
    ''' </summary>
    Private Sub frmWAR420_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try

            Me.DisplayStatus(Nothing)
        Catch ex As Exception

        End Try

    End Sub

End Class
