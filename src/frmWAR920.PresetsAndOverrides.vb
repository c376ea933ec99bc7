' Collects parameters for the WAR920 warrant report, keeps them in a preset object and submits
' them as a report request. Both constructors run PerformStartupChores, which fills the two option
' lists and configures the toolbar and status strip. LoadPresets and SavePresets copy values
' between CurrPresets and the controls in opposite directions. GetData builds a fresh
' WAR920RequestParms from the same controls. SaveData validates, sends that request through
' ReportLauncher and reports the response on the status strip.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Partial Public Class frmWAR920
    Inherits VirtualReportForm

#Region "Custom Events"

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Both constructors keep the same order: the base constructor, then the designer controls,
    ''' then startup chores. PerformStartupChores reads and changes those controls, so it must come
    ''' after InitializeComponent.
    ''' </summary>
    Public Sub New(ByVal caller As Object, ByVal referenceNode As LinkNode, ByVal reportReq As ReportRequest)
        MyBase.New(caller, referenceNode, reportReq)
        InitializeComponent()
        PerformStartupChores()
    End Sub
    Public Sub New(ByVal caller As Object, ByVal reportReq As ReportRequest)
        MyBase.New(caller, reportReq)
        InitializeComponent()
        PerformStartupChores()
    End Sub

    ''' <summary>
    ''' The status strip manager is created before SetUpStatusStrips is called on it. The two combo
    ''' boxes are filled after the dates are cleared, and each ends with no item selected.
    ''' </summary>
    Private Sub PerformStartupChores()
        SetupToolbarAndMenus()

        ' DisplayStatus later writes its messages through SSManager, so status output depends on
        ' this manager existing.
        _SSManager = New TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager(Me)

        modGlobal.ChangeDatePickerStyle(Me, TELTANORDatePickerStyle.SmallWithWeekday)

        _SSManager.SetUpStatusStrips(True, True, True, False, False, False, True, True, True, TELTANORStatusStripMode.CurrentYear, DATA_FORM_MODE.Retrieve)

        ClearDatesOnForm(Me)

        PopulateSortBy()
        PopulateWarrantsToProcess()

        'reset date controls
        DateEdStart = qdtStartDate.MaskedTB
        DateEdStart.Name = "DateEdStart"
        DateEdEnd = qdtEndDate.MaskedTB
        DateEdEnd.Name = "DateEdEnd"
        DateEdPostingDate = qdtRedeemedPostingDate.MaskedTB
        DateEdPostingDate.Name = "DateEdPostingDate"


    End Sub

#End Region

#Region "Custom Methods"

    ''' <summary>
    ''' Copies CurrPresets into the controls. A zero date clears its picker instead of being
    ''' assigned. A blank SortBy or SelectBy tag leaves its list with nothing selected. Text values
    ''' are trimmed, and SSN values are passed through FormatSSN for display.
    ''' </summary>
    Private Sub LoadPresets()
        With CurrPresets

            If .RetainPresets Then
                tsmRetainParameters.Checked = True
            Else
                tsmRetainParameters.Checked = False
            End If

            'date fields
            If Not isZeroDate(.StartingDate) Then
                qdtStartDate.Value = .StartingDate
            Else
                qdtStartDate.ClearDate()
            End If

            If Not isZeroDate(.EndingDate) Then
                qdtEndDate.Value = .EndingDate
            Else
                qdtEndDate.ClearDate()
            End If

            ' SortBy holds an item tag, not display text. For example, "2" selects "2 -
            ' DI/Warrant", the item PopulateSortBy tagged "2".
            If Trim(.SortBy) <> "" Then
                Call modGlobal.SelectItemByTag(qcbSortOption, .SortBy)
            Else
                qcbSortOption.SelectedIndex = -1
            End If

            If Trim(.SelectBy) <> "" Then
                Call modGlobal.SelectItemByTag(qcbWarrantsToProcess, .SelectBy)
            Else
                qcbWarrantsToProcess.SelectedIndex = -1
            End If

            'textboxes
            qtbReportTitle.Text = Trim(.ReportTitle)
            qtbDDPrefix.Text = Trim(.DDPrefix)
            qtbDDRangeFrom.Text = Trim(.DDRangeFrom)
            qtbDDRangeTo.Text = Trim(.DDRangeTo)
            qtbWarrant1.Text = Trim(.Warrant1)
            qtbWarrant2.Text = Trim(.Warrant2)
            qtbWarrant3.Text = Trim(.Warrant3)
            qtbWarrant4.Text = Trim(.Warrant4)
            qtbWarrant5.Text = Trim(.Warrant5)
            qtbWarrant6.Text = Trim(.Warrant6)
            qtbWarrant7.Text = Trim(.Warrant7)
            qtbWarrant8.Text = Trim(.Warrant8)
            qtbWarrant9.Text = Trim(.Warrant9)
            qtbWarrant10.Text = Trim(.Warrant10)
            qtbWarrant11.Text = Trim(.Warrant11)
            qtbWarrant12.Text = Trim(.Warrant12)

            qtbSSN1.Text = FormatSSN(.SSN1)
            qtbSSN2.Text = FormatSSN(.SSN2)
            qtbSSN3.Text = FormatSSN(.SSN3)
            qtbSSN4.Text = FormatSSN(.SSN4)
            qtbSSN5.Text = FormatSSN(.SSN5)
            qtbSSN6.Text = FormatSSN(.SSN6)
            qtbSSN7.Text = FormatSSN(.SSN7)
            qtbSSN8.Text = FormatSSN(.SSN8)
            qtbSSN9.Text = FormatSSN(.SSN9)
            qtbSSN10.Text = FormatSSN(.SSN10)
            qtbSSN11.Text = FormatSSN(.SSN11)
            qtbSSN12.Text = FormatSSN(.SSN12)


            ' Both option buttons are set explicitly, so exactly one of prefix or range ends up
            ' checked whatever state the form was in.
            If .ByPrefix Then
                optRange.Checked = False
                optPrefix.Checked = True
            Else
                optPrefix.Checked = False
                optRange.Checked = True
            End If

            qtbHistoryFilename.Text = .HistoryFilename


            If Not isZeroDate(.RedeemedPostingDate) Then
                qdtRedeemedPostingDate.Value = .RedeemedPostingDate
            Else
                qdtRedeemedPostingDate.ClearDate()
            End If

        End With
    End Sub

    ''' <summary>
    ''' The reverse of LoadPresets. Text is stored as typed, untrimmed, and trimming happens only
    ''' when the preset is loaded back.
    ''' </summary>
    Private Sub SavePresets()
        With CurrPresets
            .ReportTitle = qtbReportTitle.Text
            .SortBy = GetSelectedListItemTag(qcbSortOption)
            .StartingDate = qdtStartDate.DateOnScreen
            .EndingDate = qdtEndDate.DateOnScreen

            .SelectBy = GetSelectedListItemTag(qcbWarrantsToProcess)
            .DDPrefix = qtbDDPrefix.Text
            .DDRangeFrom = qtbDDRangeFrom.Text
            .DDRangeTo = qtbDDRangeTo.Text
            .Warrant1 = qtbWarrant1.Text
            .Warrant2 = qtbWarrant2.Text
            .Warrant3 = qtbWarrant3.Text
            .Warrant4 = qtbWarrant4.Text
            .Warrant5 = qtbWarrant5.Text
            .Warrant6 = qtbWarrant6.Text
            .Warrant7 = qtbWarrant7.Text
            .Warrant8 = qtbWarrant8.Text
            .Warrant9 = qtbWarrant9.Text
            .Warrant10 = qtbWarrant10.Text
            .Warrant11 = qtbWarrant11.Text
            .Warrant12 = qtbWarrant12.Text

            ' Only text accepted by IsSSN is stored, in its unformatted form; any other text
            ' becomes nine spaces. For example, an empty box stores "         ", and LoadPresets
            ' later hands those spaces to FormatSSN.
            If IsSSN(qtbSSN1.Text) Then .SSN1 = UnformatSSN(qtbSSN1.Text) Else .SSN1 = Space(9)
            If IsSSN(qtbSSN2.Text) Then .SSN2 = UnformatSSN(qtbSSN2.Text) Else .SSN2 = Space(9)
            If IsSSN(qtbSSN3.Text) Then .SSN3 = UnformatSSN(qtbSSN3.Text) Else .SSN3 = Space(9)
            If IsSSN(qtbSSN4.Text) Then .SSN4 = UnformatSSN(qtbSSN4.Text) Else .SSN4 = Space(9)
            If IsSSN(qtbSSN5.Text) Then .SSN5 = UnformatSSN(qtbSSN5.Text) Else .SSN5 = Space(9)
            If IsSSN(qtbSSN6.Text) Then .SSN6 = UnformatSSN(qtbSSN6.Text) Else .SSN6 = Space(9)
            If IsSSN(qtbSSN7.Text) Then .SSN7 = UnformatSSN(qtbSSN7.Text) Else .SSN7 = Space(9)
            If IsSSN(qtbSSN8.Text) Then .SSN8 = UnformatSSN(qtbSSN8.Text) Else .SSN8 = Space(9)
            If IsSSN(qtbSSN9.Text) Then .SSN9 = UnformatSSN(qtbSSN9.Text) Else .SSN9 = Space(9)
            If IsSSN(qtbSSN10.Text) Then .SSN10 = UnformatSSN(qtbSSN10.Text) Else .SSN10 = Space(9)
            If IsSSN(qtbSSN11.Text) Then .SSN11 = UnformatSSN(qtbSSN11.Text) Else .SSN11 = Space(9)
            If IsSSN(qtbSSN12.Text) Then .SSN12 = UnformatSSN(qtbSSN12.Text) Else .SSN12 = Space(9)

            ' Only the prefix button's state is stored; LoadPresets treats False as range mode.
            .ByPrefix = optPrefix.Checked
            .HistoryFilename = qtbHistoryFilename.Text


            .RedeemedPostingDate = qdtRedeemedPostingDate.DateOnScreen

        End With
    End Sub

    Private Sub ClearPresets()
        CurrPresets.ClearPreset()
    End Sub

    ''' <summary>
    ''' The tags "1" and "2" are the values stored in SortBy and sent in the request, while the
    ''' display text is shown to the user only.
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
    ''' As with the sort list, the tag is what SelectBy saves and what GetData sends.
    ''' </summary>
    Private Sub PopulateWarrantsToProcess()
        With qcbWarrantsToProcess
            .Clear()
            .AddItem("1 - All 'R'edeemed and 'O'utstanding", "1")
            .AddItem("2 - 'R'edeemed paper warrants and 'O'utstanding direct deposit (DD)", "2")
            .SelectedIndex = -1
        End With
    End Sub

    ''' <summary>
    ''' The button stays disabled while SaveData validates and sends the request, so a second click
    ''' cannot start another submission at the same time.
    ''' </summary>
    Private Sub SubmitJob(sender As Object, e As EventArgs)
        tsbSubmitJob.Enabled = False
        DisplayStatus("Submitting report. Please wait...")
        Me.SaveData()
        tsbSubmitJob.Enabled = True
    End Sub

    ''' <summary>
    ''' Each toolbar button and its matching menu item load the same named icon. The shortcut keys
    ''' appear only as tooltip text; no key binding is made here.
    ''' </summary>
    Private Sub SetupToolbarAndMenus()
        tsbSaveReportPreset.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsbSaveReportPreset.ToolTipText = "Save report preset [Ctrl+A]"
        tsbRetrieveReportPreset.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        tsbRetrieveReportPreset.ToolTipText = "Retrieve report preset [Ctrl+T]"
        tsbPrintScreen.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbPrintScreen.ToolTipText = "Print screen [F11]"
        tsbUndoChanges.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap
        tsbUndoChanges.ToolTipText = "Undo changes [Ctrl+U]"
        tsbReset.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        tsbReset.ToolTipText = "Reset back to defaults [Ctrl+R]"
        tsbSubmitJob.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap
        tsbSubmitJob.ToolTipText = "Submit job [Ctrl+S]"

        tsmSaveReportPreset.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsmRetrieveReportPreset.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        tsmPrintScreen.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsmUndoChanges.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap
        tsmReset.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        tsmSubmitJob.Image = TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Declared WithEvents so the picker inner boxes assigned in PerformStartupChores can raise
    ''' events to handlers in this class.
    ''' </summary>
    Private WithEvents DateEdEnd As System.Windows.Forms.MaskedTextBox
    Private WithEvents DateEdPostingDate As System.Windows.Forms.MaskedTextBox

    Private _currPrintDistrictTotals As Boolean = False
    Private _currStartDate As Date = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
    Private _currEndDate As Date = TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE
    ''' <summary>
    ''' Starts out as the WAR920 entry of the default warrant presets.
    ''' </summary>
    Private _currPresets As WarrantPresets.WAR920Presets = WarrantPresets.DefaultWarrantPresets.WAR920
#End Region
#Region "Form Event Handlers"
#End Region

#Region "Method Overrides"

    ''' <summary>
    ''' Returns every control to a blank state: no dates and no list selections, range mode, and
    ''' retain-parameters on with clear-on-exit off. CurrPresets.RetainPresets is synced with that
    ''' menu check so the preset matches what the form shows.
    ''' </summary>
    Public Overrides Sub ClearForm()

        Try
            qdtStartDate.ClearDate()
            qdtEndDate.ClearDate()
            qcbWarrantsToProcess.SelectedIndex = -1
            qcbSortOption.SelectedIndex = -1
            tsmRetainParameters.Checked = True
            tsmClearOnExit.Checked = False
            CurrPresets.RetainPresets = tsmRetainParameters.Checked

            qtbReportTitle.Text = ""
            qtbDDPrefix.Text = ""
            qtbDDRangeFrom.Text = ""
            qtbDDRangeTo.Text = ""
            qtbWarrant1.Text = ""
            qtbWarrant2.Text = ""
            qtbWarrant3.Text = ""
            qtbWarrant4.Text = ""
            qtbWarrant5.Text = ""
            qtbWarrant6.Text = ""
            qtbWarrant7.Text = ""
            qtbWarrant8.Text = ""
            qtbWarrant9.Text = ""
            qtbWarrant10.Text = ""
            qtbWarrant11.Text = ""
            qtbWarrant12.Text = ""
            qtbSSN1.Text = ""
            qtbSSN2.Text = ""
            qtbSSN3.Text = ""
            qtbSSN4.Text = ""
            qtbSSN5.Text = ""
            qtbSSN6.Text = ""
            qtbSSN7.Text = ""
            qtbSSN8.Text = ""
            qtbSSN9.Text = ""
            qtbSSN10.Text = ""
            qtbSSN11.Text = ""
            qtbSSN12.Text = ""

            optPrefix.Checked = False
            optRange.Checked = True
            qtbHistoryFilename.Text = ""

            qdtRedeemedPostingDate.ClearDate()


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Closes the form; there are no extra steps.
    ''' </summary>
    Public Overrides Sub CloseForm()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The caller argument is ignored; this behaves like the parameterless overload.
    ''' </summary>
    Public Overrides Sub CloseForm(ByVal caller As Object)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing can be deleted from this form, so both overloads return False.
    ''' </summary>
    Public Overrides Function DeleteData() As Boolean
        Return False
    End Function

    Public Overrides Function DeleteData(ByVal data As Object) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The display overloads do nothing; this form only gathers parameters.
    ''' </summary>
    Public Overrides Sub DisplayData()

    End Sub

    Public Overrides Sub DisplayData(ByVal data As Object)

    End Sub

    Public Overrides Sub DisplayData(ByVal data As Object, ByVal mode As ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)

    End Sub

    ''' <summary>
    ''' Status text always goes to the status strip manager created in PerformStartupChores.
    ''' </summary>
    Public Overrides Sub DisplayStatus(ByVal msg As String)
        Call SSManager.setStatusMessage(msg)
    End Sub

    ''' <summary>
    ''' Builds a new request from the user's DI number and year. It is rebuilt on every call, so
    ''' only the current screen values are sent, never the values of earlier calls.
    ''' </summary>
    Public Overrides Sub GetData()
        _currReportReqParms = New WAR920RequestParms(TELTANORClass.UserDiNo, TELTANORClass.UserYear, "0000")

        With _currReportReqParms
            .ReportTitle = qtbReportTitle.Text
            .SortBy = modGlobal.GetSelectedListItemTag(qcbSortOption)
            .StartDate = qdtStartDate.DateOnScreen
            .EndDate = qdtEndDate.DateOnScreen

            .SelectBy = modGlobal.GetSelectedListItemTag(qcbWarrantsToProcess)
            ' Only the active option is sent, and the inactive fields are filled with blanks of
            ' fixed width. For example, in range mode with From "100" and To "200", DDPrefix
            ' becomes two spaces. SavePresets, by contrast, keeps all three values.
            If optPrefix.Checked Then
                .DDPrefix = qtbDDPrefix.Text
                .DDRangeFrom = Space(8)
                .DDRangeTo = Space(8)
            Else
                .DDPrefix = Space(2)
                .DDRangeFrom = qtbDDRangeFrom.Text
                .DDRangeTo = qtbDDRangeTo.Text
            End If

            .Warrant1 = qtbWarrant1.Text
            .Warrant2 = qtbWarrant2.Text
            .Warrant3 = qtbWarrant3.Text
            .Warrant4 = qtbWarrant4.Text
            .Warrant5 = qtbWarrant5.Text
            .Warrant6 = qtbWarrant6.Text
            .Warrant7 = qtbWarrant7.Text
            .Warrant8 = qtbWarrant8.Text
            .Warrant9 = qtbWarrant9.Text
            .Warrant10 = qtbWarrant10.Text
            .Warrant11 = qtbWarrant11.Text
            .Warrant12 = qtbWarrant12.Text

            ' Uses the same SSN rule as SavePresets: the unformatted text when IsSSN accepts it,
            ' otherwise nine spaces.
            If IsSSN(qtbSSN1.Text) Then .SSN1 = UnformatSSN(qtbSSN1.Text) Else .SSN1 = Space(9)
            If IsSSN(qtbSSN2.Text) Then .SSN2 = UnformatSSN(qtbSSN2.Text) Else .SSN2 = Space(9)
            If IsSSN(qtbSSN3.Text) Then .SSN3 = UnformatSSN(qtbSSN3.Text) Else .SSN3 = Space(9)
            If IsSSN(qtbSSN4.Text) Then .SSN4 = UnformatSSN(qtbSSN4.Text) Else .SSN4 = Space(9)
            If IsSSN(qtbSSN5.Text) Then .SSN5 = UnformatSSN(qtbSSN5.Text) Else .SSN5 = Space(9)
            If IsSSN(qtbSSN6.Text) Then .SSN6 = UnformatSSN(qtbSSN6.Text) Else .SSN6 = Space(9)
            If IsSSN(qtbSSN7.Text) Then .SSN7 = UnformatSSN(qtbSSN7.Text) Else .SSN7 = Space(9)
            If IsSSN(qtbSSN8.Text) Then .SSN8 = UnformatSSN(qtbSSN8.Text) Else .SSN8 = Space(9)
            If IsSSN(qtbSSN9.Text) Then .SSN9 = UnformatSSN(qtbSSN9.Text) Else .SSN9 = Space(9)
            If IsSSN(qtbSSN10.Text) Then .SSN10 = UnformatSSN(qtbSSN10.Text) Else .SSN10 = Space(9)
            If IsSSN(qtbSSN11.Text) Then .SSN11 = UnformatSSN(qtbSSN11.Text) Else .SSN11 = Space(9)
            If IsSSN(qtbSSN12.Text) Then .SSN12 = UnformatSSN(qtbSSN12.Text) Else .SSN12 = Space(9)


            .HistoryFilename = qtbHistoryFilename.Text
            .RedeemedPostingDate = qdtRedeemedPostingDate.DateOnScreen

        End With
    End Sub

    ''' <summary>
    ''' The argument is ignored, and the request is rebuilt from the controls.
    ''' </summary>
    Public Overrides Sub GetData(ByVal parms As Object)
        Me.GetData()
    End Sub

    ''' <summary>
    ''' Auto-implemented override with no logic of its own.
    ''' </summary>
    Public Overrides Property HatchColor() As System.Drawing.Color

    ''' <summary>
    ''' SaveData does not call GetData itself, so _currReportReqParms must already hold the current
    ''' screen values when ValidateData returns True. GetData is the method that builds them.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean
        If Not Me.ValidateData Then Return False

        ' The response is kept in CurrReportRequestResponse, so it stays available after this call
        ' returns.
        CurrReportRequestResponse = ReportLauncher.RequestReport(EntryPoint._MySocketProxy, Me._currReportReqParms, Me.CMD, "00", "00")

        DisplayStatus(CurrReportRequestResponse.ToString)

        ' Returns False when validation fails or when the response is not OK. In both cases the
        ' caller sees only the Boolean, and the response text is on the status strip.
        Return CurrReportRequestResponse.IsOK

    End Function

    ''' <summary>
    ''' The argument is ignored, and the same validate-and-send path runs.
    ''' </summary>
    Public Overloads Overrides Function SaveData(ByVal data As Object) As Boolean
        Return SaveData()
    End Function

    ''' <summary>
    ''' The form has no mode-dependent behaviour, so there is nothing to switch.
    ''' </summary>
    Public Overrides Sub SetFormMode()


    End Sub

#End Region

End Class
