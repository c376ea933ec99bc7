' Collects the parameters for a report request (a print-district-totals flag, a starting and
' ending date, and an Issue or Entered-date selector), checks them and submits them through
' ReportLauncher. Both constructors run InitializeComponent and then PerformStartupChores, which
' sets up the toolbar and status strip, clears the date pickers, fills the selector and loads the
' saved presets. GetData copies the screen into the Curr properties, ValidateData checks those
' copies, and SaveData packs them into the nested WAR500RequestParms, whose ToString builds the
' fixed-width record that is sent. All toolbar and menu clicks go through one handler that
' dispatches on the item name. Preset values are kept in a WarrantPresets object that is saved or
' cleared as the form closes.
Imports System.ComponentModel
Imports System.Text

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.GUI.Controls

Imports CategoryAttribute = System.ComponentModel.CategoryAttribute
Imports DescriptionAttribute = System.ComponentModel.DescriptionAttribute


Public Class frmWAR500
    Inherits VirtualReportForm

    ''' <summary>
    ''' The base constructor runs first, then the designer controls are built, and only then the
    ''' startup chores, because those chores touch the toolbar, the combo box and the date pickers.
    ''' </summary>
    Public Sub New(caller As Object, referenceNode As LinkNode, reportReq As ReportRequest)
        MyBase.New(caller, referenceNode, reportReq)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PerformStartupChores()
    End Sub

    ''' <summary>
    ''' Same start-up sequence as the other constructor, but without a reference node for the base
    ''' form.
    ''' </summary>
    Public Sub New(caller As Object, reportReq As ReportRequest)
        MyBase.New(caller, reportReq)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PerformStartupChores()
    End Sub

    ''' <summary>
    ''' These three codes are passed unchanged to ReportLauncher.RequestReport in SaveData.
    ''' </summary>
    Const CMD As String = "11"
    Const OPT As String = "00"
    Const STATUS As String = "00"

    Private _caller As Object

    Private _currReportReqParms As WAR500RequestParms
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse

    ''' <summary>
    ''' These hold the values that GetData last copied from the screen. The dates start at
    ''' ZERO_DATE, so the isZeroDate checks treat them as not entered.
    ''' </summary>
    Private _currPrintDistrictTotals As Boolean = False
    Private _currStartDate As DateTime = TELTANORDateTimePicker.ZERO_DATE
    Private _currEndDate As DateTime = TELTANORDateTimePicker.ZERO_DATE
    Private _currSelectBy As String = Nothing

    ''' <summary>
    ''' DisplayStatus goes through this manager, so it must be created before any status message is
    ''' shown.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager

    ''' <summary>
    ''' The presets object is fetched once, when the form is built. Both LoadPresets and SavePresets
    ''' and the closing handler work on this same instance.
    ''' </summary>
    Private ReadOnly _currPresets As WarrantPresets.WAR500Presets = WarrantPresets.DefaultWarrantPresets.WAR500
    '' -------------------------------------------------------------------------
    '' This method is the de-facto standard on this form. It must be called as
    '' the first method from the constructor after InitializeComponent(), and 
    '' hooks up commonly used stuff.
    ''
    '' -------------------------------------------------------------------------
    Private Sub PerformStartupChores()
        Me.SetupToolbarAndMenus()
        Me._SSManager = New TELTANORStatusStripManager(Me)
        ChangeDatePickerStyle(Me, TELTANOREnumerations.TELTANORDatePickerStyle.qdsDropDownCalendar)
        Me._SSManager.SetUpStatusStrips( _
         True, _
         True, _
         True, _
         False, _
         False, _
         False, _
         True, _
         True, _
         True, _
         TELTANOREnumerations.TELTANORStatusStripMode.AutoReset, _
         TELTANOREnumerations.DATA_FORM_MODE.Add)
        ' Dates are cleared before LoadPresets runs, so a preset date replaces the blank date, and
        ' a zero preset date leaves its picker blank.
        ClearDatesOnForm(Me)
        PopulateSelectBy()
        LoadPresets()
    End Sub


    ''' <summary>
    ''' Copies the stored presets onto the controls at start-up and when a preset is retrieved. The
    ''' Retain menu check follows RetainPresets, but the Clear-on-exit check is not changed here.
    ''' </summary>
    Private Sub LoadPresets()
        With CurrPresets
            If .RetainPresets Then
                tsmRetainParameters.Checked = True
            Else
                tsmRetainParameters.Checked = False
            End If
            chkPrintDistTotals.Checked = .PrintDistrictTotals
            ' Zero preset dates are skipped, so the picker keeps whatever it already shows instead
            ' of receiving ZERO_DATE.
            If Not isZeroDate(.StartingDate) Then
                qdtStartDate.Value = .StartingDate
            End If
            If Not isZeroDate(.EndingDate) Then
                qdtEndDate.Value = .EndingDate
            End If
            SelectItemByTag(cmbSelectBy, .SelectBy)
        End With
    End Sub

    ''' <summary>
    ''' Reads the controls directly, not the Curr fields, so it stores what is on screen even if
    ''' GetData has not run. The RetainPresets flag is set in the click handler, not here.
    ''' </summary>
    Private Sub SavePresets()
        With Me.CurrPresets
            .PrintDistrictTotals = chkPrintDistTotals.Checked
            .StartingDate = qdtStartDate.DateOnScreen
            .EndingDate = qdtEndDate.DateOnScreen
            .SelectBy = CType(modGlobal.GetSelectedListItemTag(Me.cmbSelectBy), String)
        End With
    End Sub

    Private Sub ClearPresets()
        CurrPresets.ClearPreset()
    End Sub

    ''' <summary>
    ''' The tags "I" and "E" are what GetData picks up and what ends up in the SelectBy part of the
    ''' request record. Setting SelectedIndex to -1 leaves nothing chosen, so ValidateData makes the
    ''' user pick one.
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
    ''' The submit button is disabled while SaveData runs, and the EnabledChanged handler copies
    ''' that state to the matching menu item. The button is enabled again whatever SaveData returns.
    ''' </summary>
    Private Sub SubmitJob(sender As Object, e As EventArgs)
        Me.tsbSubmitJob.Enabled = False
        Me.DisplayStatus("Submitting report. Please wait...")
        Me.SaveData()
        Me.tsbSubmitJob.Enabled = True
    End Sub


    Private Sub SetupToolbarAndMenus()
        Me.tsbSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
        Me.tsbSaveReportPreset.ToolTipText = "Save report preset [Ctrl+A]"
        Me.tsbRetrieveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap()
        Me.tsbRetrieveReportPreset.ToolTipText = "Retrieve report preset [Ctrl+T]"
        Me.tsbPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        Me.tsbPrintScreen.ToolTipText = "Print screen [F11]"
        Me.tsbUndoChanges.Image = TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap()
        Me.tsbUndoChanges.ToolTipText = "Undo changes [Ctrl+U]"
        Me.tsbReset.Image = TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap()
        Me.tsbReset.ToolTipText = "Reset back to defaults [Ctrl+R]"
        Me.tsbSubmitJob.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap()
        Me.tsbSubmitJob.ToolTipText = "Submit job [Ctrl+S]"

        Me.tsmSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap()
        Me.tsmRetrieveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap()
        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        Me.tsmUndoChanges.Image = TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap()
        Me.tsmReset.Image = TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap()
        Me.tsmSubmitJob.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap()

    End Sub

    ''' <summary>
    ''' Blanks the controls but leaves the stored presets alone. Any exception is ignored.
    ''' </summary>
    Public Overrides Sub ClearForm()
        Try
            chkPrintDistTotals.Checked = False
            qdtStartDate.ClearDate()
            qdtEndDate.ClearDate()
            cmbSelectBy.SelectedIndex = -1
        Catch ex As Exception

        End Try
    End Sub

    Public Overrides Sub CloseForm()
        Me.Close()
    End Sub

    Public Overrides Sub CloseForm(caller As Object)
        Me.Close()
    End Sub

    ''' <summary>
    ''' This override has an empty body, so it returns the default value, False. The same holds for
    ''' the overload below.
    ''' </summary>
    Public Overrides Function DeleteData() As Boolean
    End Function

    Public Overrides Function DeleteData(data As Object) As Boolean
    End Function

    ''' <summary>
    ''' The DisplayData and SetFormMode overrides are left empty. This form only collects parameters
    ''' and never shows records.
    ''' </summary>
    Public Overrides Sub DisplayData()
    End Sub

    Public Overrides Sub DisplayData(data As Object)
    End Sub

    Public Overrides Sub DisplayData(data As Object, mode As TELTANOREnumerations.DATA_FORM_MODE)
    End Sub

    ''' <summary>
    ''' A Nothing message is also passed to the status strip; the KeyPress handler relies on this to
    ''' clear the current message.
    ''' </summary>
    Public Overrides Sub DisplayStatus(msg As String)
        Me.SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Copies the current screen values into the Curr properties. ValidateData treats a null or
    ''' empty selector tag as "nothing selected".
    ''' </summary>
    Public Overrides Sub GetData()
        CurrPrintDistrictTotals = Me.chkPrintDistTotals.Checked
        CurrStartDate = qdtStartDate.DateOnScreen
        CurrEndDate = qdtEndDate.DateOnScreen
        CurrSelectBy = CType(modGlobal.GetSelectedListItemTag(Me.cmbSelectBy), String)
    End Sub

    Public Overrides Sub GetData(parms As Object)
        GetData()
    End Sub

    ''' <summary>
    ''' Get returns the default Color value, and Set discards what it is given.
    ''' </summary>
    Public Overrides Property HatchColor() As Color
        Get
            Return Nothing
        End Get
        Set(value As Color)
        End Set
    End Property

    ''' <summary>
    ''' Builds and sends a request only after validation passes. The district and fiscal year come
    ''' from the logged-in user's settings, and the site number is always "0000".
    ''' </summary>
    Public Overrides Function SaveData() As Boolean
        Dim rc As Boolean
        If Not ValidateData() Then
            rc = False
            Return rc
        End If

        Dim reqParms As New WAR500RequestParms( _
            dist:=TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo, _
            fy:=TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear, _
            printDistTotals:=Me.CurrPrintDistrictTotals, _
            startDate:=CurrStartDate, _
            endDate:=CurrEndDate, _
            selectBy:=CurrSelectBy, _
            siteNumber:="0000")
        ' The response is kept in CurrReportRequestResponse so the View job script menu item can
        ' show that job later.
        CurrReportRequestResponse = ReportLauncher.RequestReport( _
                EntryPoint._MySocketProxy, _
                reqParms, _
                CMD, _
                OPT, _
                STATUS)
        ' The response text goes to the status strip, and IsOK becomes the return value.
        DisplayStatus(CurrReportRequestResponse.ToString())
        rc = CurrReportRequestResponse.IsOK
        Return rc
    End Function

    Public Overrides Function SaveData(data As Object) As Boolean
        Return SaveData()
    End Function

    Public Overrides Sub SetFormMode()
    End Sub

    Public Overrides Sub SetFormMode(mode As TELTANOREnumerations.DATA_FORM_MODE)
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: selector, then starting date, then ending date, then the range.
    ''' The first failure shows a message, moves focus to the control at fault and returns False.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean
        GetData()
        If String.IsNullOrEmpty(CurrSelectBy) Then
            DisplayStatus("Please select the date type")
            cmbSelectBy.Focus()
            Return False
        End If

        If isZeroDate(CurrStartDate) Then
            DisplayStatus("Please enter the 'Starting date'")
            qdtStartDate.MaskedTB.Focus()
            Return False
        End If

        If isZeroDate(CurrEndDate) Then
            DisplayStatus("Please enter the 'Ending date'")
            qdtEndDate.MaskedTB.Focus()
            Return False
        End If
        ' Equal dates pass. For example, a start of 03/02 and an end of 03/01 fail here, and focus
        ' goes to the starting date.
        If CurrEndDate < CurrStartDate Then
            DisplayStatus("'Ending date' can't be less than 'Starting date'")
            qdtStartDate.MaskedTB.Focus()
            Return False
        End If
        Return True
    End Function

    Public Overrides Function ValidateData(data As Object) As Boolean
        Return ValidateData()
    End Function

    Friend ReadOnly Property CurrPresets() As WarrantPresets.WAR500Presets
        Get
            Return _currPresets
        End Get
    End Property

    Public Property CurrReportRequestResponse() As ReportLauncher.ReportRequestResponse
        Get
            Return _currReportRequestResponse
        End Get
        Set(value As ReportLauncher.ReportRequestResponse)
            _currReportRequestResponse = value
        End Set
    End Property


    Public Property CurrEndDate() As DateTime
        Get
            Return _currEndDate
        End Get
        Set(value As DateTime)
            _currEndDate = value
        End Set
    End Property

    Public Property CurrPrintDistrictTotals() As Boolean
        Get
            Return _currPrintDistrictTotals
        End Get
        Private Set(value As Boolean)
            _currPrintDistrictTotals = value
        End Set
    End Property

    Public Property CurrStartDate() As DateTime
        Get
            Return _currStartDate
        End Get
        Private Set(value As DateTime)
            _currStartDate = value
        End Set
    End Property

    Public Property CurrSelectBy() As String
        Get
            Return _currSelectBy
        End Get
        Private Set(value As String)
            _currSelectBy = value
        End Set
    End Property


    Public Property Caller() As Object
        Get
            Return _caller
        End Get
        Private Set(value As Object)
            _caller = value
        End Set
    End Property

    Public ReadOnly Property SSManager() As TELTANORStatusStripManager
        Get
            Return Me._SSManager
        End Get
    End Property


    Public Property CurrReportReqParms() As WAR500RequestParms
        Get
            Return _currReportReqParms
        End Get
        Private Set(value As WAR500RequestParms)
            _currReportReqParms = value
        End Set
    End Property

    ''' <summary>
    ''' Holds one report request and turns it into the fixed-width text record that ReportLauncher
    ''' sends.
    ''' </summary>
    Public Class WAR500RequestParms
        Implements IReportRequestParms

        ''' <summary>
        ''' SIZE is only the starting capacity of the StringBuilder; it does not limit the length of
        ''' the record.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = 4000

        ''' <summary>
        ''' Being private, this constructor makes callers use the one that takes every value.
        ''' </summary>
        Private Sub New() ' locks out default empty construction of this object.
        End Sub

        Public Sub New(
            dist As String,
            fy As String,
            printDistTotals As Boolean,
            startDate As DateTime,
            endDate As DateTime,
            selectBy As String,
            Optional siteNumber As String = "0000")

            Me.Dist = dist
            Me.FY = fy
            Me.PrintDistTotals = printDistTotals
            Me.StartDate = startDate
            Me.EndDate = endDate
            Me.SelectBy = selectBy
            Me.SiteNumber = siteNumber
        End Sub


        ''' <summary>
        ''' Fields are appended in this order: district, year, site, stream file, totals flag,
        ''' selector, start date, end date, then the reserved block. Because this is declared
        ''' Overloads and not Overrides, a call through an Object reference gets the default
        ''' ToString instead; call it through this class or through IReportRequestParms.
        ''' </summary>
        Public Overloads Function ToString() As String Implements IReportRequestParms.ToString
            Dim builder As New StringBuilder(SIZE)
            ' The district is fixed to 3 characters filled with '0'. The site number and selector
            ' are appended without padding, so their widths depend on the values passed in; from
            ' SaveData that is 4 characters and then 1.
            builder.Append(CoreRoutines.GetFixedLengthString(Me.Dist, 3, "0"c, False))
            builder.Append(getFullYear(Me.FY))
            builder.Append(Me.SiteNumber)
            ' The stream file name is fixed to 30 characters filled with spaces.
            builder.Append(CoreRoutines.GetFixedLengthString(Me.StreamFile, 30, " "c, True))
            builder.Append(BooleanToHPYesNo(Me.PrintDistTotals, False))
            builder.Append(Me.SelectBy)
            builder.Append(getMMDDYYDateFromDate(Me.StartDate))
            builder.Append(getMMDDYYDateFromDate(Me.EndDate))
            builder.Append(_rfu)

            Return builder.ToString()
        End Function

        Public Property Dist As String
        Public Property EndDate As DateTime = TELTANORDateTimePicker.ZERO_DATE
        Public Property FY As String
        Public Property PrintDistTotals As Boolean = False
        Public Property StartDate As DateTime = TELTANORDateTimePicker.ZERO_DATE
        Public Property SiteNumber As String = "0000"
        ''' <summary>
        ''' StreamFile is not a constructor argument, so each request carries this value unless it
        ''' is set after construction.
        ''' </summary>
        Public Property StreamFile As String = "WAR500ST.!PJSCH.!PACT"
        Public Property SelectBy As String = Nothing

        ''' <summary>
        ''' These spaces fill the reserved tail of the record and are always added last.
        ''' </summary>
        Private _rfu As String = Space(3945)

    End Class

    ''' <summary>
    ''' Gives the toolbar focus when the mouse enters it. Any failure to take focus is ignored.
    ''' </summary>
    Private Sub tsMain_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain.MouseEnter
        Try
            tsMain.Focus()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Dispatches on substrings of the item name, and the first match wins. A new item must
    ''' therefore not contain a keyword that is tested earlier; for example, any name containing
    ''' "Submit" would submit the job.
    ''' </summary>
    Private Sub CentralClickHandler(sender As Object, e As EventArgs) Handles _
            tsbSaveReportPreset.Click, _
            tsbRetrieveReportPreset.Click, _
            tsbPrintScreen.Click, _
            tsbUndoChanges.Click, _
            tsbReset.Click, _
            tsbSubmitJob.Click, _
            tsmShowStatus.Click, _
            tsmViewJobScript.Click, _
            tsmRetainParameters.Click, _
            tsmClearOnExit.Click, _
            tsmClose.Click, _
            tsmSaveReportPreset.Click, _
            tsmRetrieveReportPreset.Click, _
            tsmPrintScreen.Click, _
            tsmUndoChanges.Click, _
            tsmReset.Click, _
            tsmSubmitJob.Click
        If sender Is Nothing Then Return
        Dim itm As ToolStripItem = TryCast(sender, ToolStripItem)
        If itm Is Nothing Then Return
        Dim itmName As String = itm.Name
        If itmName.Contains("Submit") Then
            SubmitJob(sender, e)
        ElseIf itmName.Contains("Status") Then
            TELTANORGlobal.ShowStatus("Client server activity")
        ElseIf itmName.Contains("JobScript") Then
            If Not CurrReportRequestResponse Is Nothing Then
                frmJobScriptViewer.DisplayJobScript(Me, CurrReportRequestResponse.JobNumber, CurrReportRequestResponse.JobScriptInfo)
            Else
                MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation, "No job")
            End If
        ElseIf itmName.Contains("Retain") Then
            ' Retain and Clear-on-exit are toggled here and kept mutually exclusive: turning one
            ' on turns the other off. RetainPresets always follows the Retain check.
            Me.tsmRetainParameters.Checked = Not Me.tsmRetainParameters.Checked
            If Me.tsmRetainParameters.Checked Then Me.tsmClearOnExit.Checked = False
            Me.CurrPresets.RetainPresets = Me.tsmRetainParameters.Checked
        ElseIf itmName.Contains("ClearOnExit") Then
            Me.tsmClearOnExit.Checked = Not Me.tsmClearOnExit.Checked
            If Me.tsmClearOnExit.Checked Then Me.tsmRetainParameters.Checked = False

            Me.CurrPresets.RetainPresets = Me.tsmRetainParameters.Checked
        ElseIf itmName.Contains("SaveReportPreset") Then
            ' Saving a preset turns off Clear-on-exit, so the values just saved are not wiped when
            ' the form closes.
            Me.tsmClearOnExit.Checked = False
            Me.SavePresets()
        ElseIf itmName.Contains("RetrieveReportPreset") Then
            Me.LoadPresets()
        ElseIf itmName.Contains("Print") Then
            modGlobal.PrintForm(Me)
        ElseIf itmName.Contains("Undo") Then
            ' Undo and Reset both just blank the controls; the stored presets stay as they are.
            Me.ClearForm()
        ElseIf itmName.Contains("Reset") Then
            Me.ClearForm()
        ElseIf itmName.Contains("Close") Then
            Me.CloseForm(Me)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors each toolbar button's Enabled state onto the menu item with the same name after its
    ''' prefix, e.g. tsbSubmitJob to tsmSubmitJob, in whichever top-level menu holds it.
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(ByVal sender As Object, ByVal e As EventArgs) Handles _
                                tsbSaveReportPreset.EnabledChanged, _
                                tsbRetrieveReportPreset.EnabledChanged, _
                                tsbPrintScreen.EnabledChanged, _
                                tsbUndoChanges.EnabledChanged, _
                                tsbReset.EnabledChanged, _
                                tsbSubmitJob.EnabledChanged

        If sender Is Nothing Then Return
        Dim btn As ToolStripButton = CType(sender, ToolStripButton)

        ' shortcut to get the mirror menu 
        Dim secondName As String = "tsm" + btn.Name.Substring(3)
        Dim itm As ToolStripMenuItem = Nothing
        For idx As Integer = 0 To Me.MenuStrip1.Items.Count - 1
            ' Trap possible exception on this call, just ignore those 
            Try
                ' A top-level item that is not a ToolStripMenuItem makes the cast throw, and that
                ' menu is skipped. A menu without the name yields Nothing, which is checked below.
                itm = CType(CType(MenuStrip1.Items(idx), ToolStripMenuItem).DropDownItems(secondName), ToolStripMenuItem)
            Catch ex As Exception
                Continue For
            End Try

            If Not itm Is Nothing Then itm.Enabled = btn.Enabled
        Next

    End Sub

    ''' <summary>
    ''' Saving runs before clearing, so if both flags were somehow set, the clear would win.
    ''' </summary>
    Private Sub frmWAR500_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.CurrPresets.RetainPresets Then
            Me.SavePresets()
        End If

        If Me.tsmClearOnExit.Checked Then
            Me.ClearPresets()
        End If

    End Sub


    ''' <summary>
    ''' Any key press clears the status message. Errors from the status strip are ignored.
    ''' </summary>
    Private Sub frmWAR500_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            Me.DisplayStatus(Nothing)
        Catch ex As Exception

        End Try

    End Sub


End Class
