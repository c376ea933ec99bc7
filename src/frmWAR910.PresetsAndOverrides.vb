' Drives a warrant report request form. It copies saved presets into the input controls and back,
' fills the two option lists, and implements the base report-form overrides. On submit, SaveData
' calls ValidateData, which first calls GetData to rebuild CurrReportReqParms from the controls
' and then checks the selections and the date range. Only when that check passes is the request
' sent through ReportLauncher, and the response is shown on the status strip. Each SSN box is
' shown through FormatSSN, kept through UnformatSSN when IsSSN accepts it, and replaced by nine
' spaces otherwise.
#Region "Imports statements"

Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase

#End Region

Partial Public Class frmWAR910
    Inherits VirtualReportForm

#Region "Special dirty flags events handlers"

    ''' <summary>
    ''' Gives the toolbar focus as soon as the mouse enters it, so focus leaves the current input
    ''' control before a toolbar button is clicked. Any exception from Focus is ignored, so hovering
    ''' never raises an error.
    ''' </summary>
    Private Sub tsMain_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain.MouseEnter
        Try

            tsMain.Focus()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Special form manipulation routines"

    ''' <summary>
    ''' Pushes every field of CurrPresets into its matching control. The retain flag sets the menu
    ''' check, dates and combo choices are set or cleared, text is trimmed, and SSNs are formatted
    ''' for display. SavePresets is the reverse path, so a field added here needs a matching line
    ''' there.
    ''' </summary>
    Private Sub LoadPresets()
        Dim tmpPresets As WarrantPresets.WAR910Presets

        tmpPresets = CurrPresets
        With tmpPresets
            If (.RetainPresets) Then
                'Set it to checked
                tsmRetainParameters.Checked = True
            Else
                'Set it unchecked
                tsmRetainParameters.Checked = False
            End If
            ' A zero date in the preset means no date was stored, so the picker is cleared instead
            ' of showing that value.
            If (Not (isZeroDate(.StartingDate))) Then
                qdtStartDate.Value = .StartingDate
            Else
                qdtStartDate.ClearDate()
            End If
            If (Not (isZeroDate(.EndingDate))) Then
                qdtEndDate.Value = .EndingDate
            Else
                qdtEndDate.ClearDate()
            End If
            ' A blank tag leaves the list with nothing selected. Any other tag is looked up among
            ' the item tags added by PopulateSortBy or PopulateWarrantsToProcess.
            If (Trim(.SortBy) <> "") Then
                SelectItemByTag(qcbSortOption, .SortBy)
            Else
                qcbSortOption.SelectedIndex = -1
            End If
            If (Trim(.SelectBy) <> "") Then
                SelectItemByTag(qcbWarrantsToProcess, .SelectBy)
            Else
                qcbWarrantsToProcess.SelectedIndex = -1
            End If
            ' Preset strings may carry padding, so they are trimmed before display. That keeps the
            ' boxes free of trailing blanks.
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
            ' SSNs are held unformatted in the preset (see SavePresets) and are formatted only for
            ' display.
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
            ' The two option buttons are always set as a pair, so exactly one of prefix or range
            ' is checked after loading.
            If .ByPrefix Then
                optRange.Checked = False
                optPrefix.Checked = True
            Else
                optPrefix.Checked = False
                optRange.Checked = True
            End If
        End With

    End Sub

    ''' <summary>
    ''' Mirrors LoadPresets in the other direction, reading each control into the matching preset
    ''' field. Combo choices are stored as item tags rather than display text, so LoadPresets can
    ''' reselect them with SelectItemByTag.
    ''' </summary>
    Private Sub SavePresets()
        Dim tmpPresets As WarrantPresets.WAR910Presets

        tmpPresets = CurrPresets
        With tmpPresets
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
            ' An SSN box is stored unformatted only when IsSSN accepts its text. Anything else,
            ' including an empty box, becomes nine spaces, so each SSN field is either a value
            ' from UnformatSSN or a blank of fixed width.
            If (IsSSN(qtbSSN1.Text)) Then
                .SSN1 = UnformatSSN(qtbSSN1.Text)
            Else
                .SSN1 = Space(9)
            End If
            If (IsSSN(qtbSSN2.Text)) Then
                .SSN2 = UnformatSSN(qtbSSN2.Text)
            Else
                .SSN2 = Space(9)
            End If
            If (IsSSN(qtbSSN3.Text)) Then
                .SSN3 = UnformatSSN(qtbSSN3.Text)
            Else
                .SSN3 = Space(9)
            End If
            If (IsSSN(qtbSSN4.Text)) Then
                .SSN4 = UnformatSSN(qtbSSN4.Text)
            Else
                .SSN4 = Space(9)
            End If
            If (IsSSN(qtbSSN5.Text)) Then
                .SSN5 = UnformatSSN(qtbSSN5.Text)
            Else
                .SSN5 = Space(9)
            End If
            If (IsSSN(qtbSSN6.Text)) Then
                .SSN6 = UnformatSSN(qtbSSN6.Text)
            Else
                .SSN6 = Space(9)
            End If
            If (IsSSN(qtbSSN7.Text)) Then
                .SSN7 = UnformatSSN(qtbSSN7.Text)
            Else
                .SSN7 = Space(9)
            End If
            If (IsSSN(qtbSSN8.Text)) Then
                .SSN8 = UnformatSSN(qtbSSN8.Text)
            Else
                .SSN8 = Space(9)
            End If
            If (IsSSN(qtbSSN9.Text)) Then
                .SSN9 = UnformatSSN(qtbSSN9.Text)
            Else
                .SSN9 = Space(9)
            End If
            If (IsSSN(qtbSSN10.Text)) Then
                .SSN10 = UnformatSSN(qtbSSN10.Text)
            Else
                .SSN10 = Space(9)
            End If
            If (IsSSN(qtbSSN11.Text)) Then
                .SSN11 = UnformatSSN(qtbSSN11.Text)
            Else
                .SSN11 = Space(9)
            End If
            If (IsSSN(qtbSSN12.Text)) Then
                .SSN12 = UnformatSSN(qtbSSN12.Text)
            Else
                .SSN12 = Space(9)
            End If
            ' Only the prefix button is stored. LoadPresets treats False as range mode.
            .ByPrefix = optPrefix.Checked
        End With
    End Sub

    ''' <summary>
    ''' Resets the stored preset through ClearPreset. The controls on screen are left as they are.
    ''' </summary>
    Private Sub ClearPresets()

        CurrPresets.ClearPreset()

    End Sub

    ''' <summary>
    ''' The tags "1" and "2" are what GetSelectedListItemTag returns and what ValidateData tests
    ''' with IsNumeric.
    ''' </summary>
    Private Sub PopulateSortBy()
        With qcbSortOption
            .Clear()
            .AddItem("1 - DI/Name", "1")
            .AddItem("2 - DI/Warrant", "2")
            ' No default is chosen, so the user must pick a sort order before ValidateData will
            ' pass.
            .SelectedIndex = -1
        End With
    End Sub

    ''' <summary>
    ''' Fills the selection list with two choices tagged "1" and "2". No item is selected, so
    ''' ValidateData rejects the form until one is chosen.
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
    ''' Disables the submit button while SaveData runs, so the job can't be submitted a second time
    ''' during the request. The button is enabled again afterwards whether the save succeeded or
    ''' not. The outcome reaches the user through the status messages set by ValidateData or
    ''' SaveData.
    ''' </summary>
    Private Sub SubmitJob(sender As Object, e As EventArgs)
        tsbSubmitJob.Enabled = False
        DisplayStatus("Submitting report. Please wait...")
        SaveData()

        tsbSubmitJob.Enabled = True
    End Sub

    ''' <summary>
    ''' Toolbar buttons and menu items for the same action get the same icon. The tooltips name the
    ''' keyboard shortcut for each action.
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

        ' The menu items get the icons but no tooltips.
        tsmSaveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsmRetrieveReportPreset.Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsmUndoChanges.Image = TELTANORGlobal.GetTELTANORIcon("icoUNDO24").ToBitmap
        tsmReset.Image = TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        tsmSubmitJob.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap

    End Sub

#End Region

#Region "VirtualForm Overrides"

    ''' <summary>
    ''' Returns every input to its blank state: dates cleared, no list selections, all text and SSN
    ''' boxes empty, and range mode chosen. Any exception is swallowed, so a partly cleared form
    ''' gives no error.
    ''' </summary>
    Public Overrides Sub ClearForm()
        Try
            qdtStartDate.ClearDate()
            qdtEndDate.ClearDate()
            qcbWarrantsToProcess.SelectedIndex = -1
            qcbSortOption.SelectedIndex = -1
            ' Retain is switched on and clear-on-exit off, and the preset's RetainPresets flag is
            ' set to match the menu check.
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
            ' Range mode is the default, matching how LoadPresets reads a False ByPrefix.
            optPrefix.Checked = False
            optRange.Checked = True
        Catch ex As Exception

        End Try
    End Sub

    Public Overrides Sub CloseForm()
        Me.Close()
    End Sub

    Public Overrides Sub CloseForm(ByVal caller As Object)
        Me.Close()
    End Sub

    Public Overrides Sub DisplayData()

    End Sub

    Public Overrides Sub DisplayData(ByVal data As Object)

    End Sub

    Public Overrides Sub DisplayData(ByVal data As Object, ByVal mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)

    End Sub

    ''' <summary>
    ''' Every status message on this form, including validation errors and the report response, goes
    ''' through the status strip manager.
    ''' </summary>
    Public Overrides Sub DisplayStatus(ByVal msg As String)

        SSManager.setStatusMessage(msg)

    End Sub

    Public Overrides Function DeleteData() As Boolean

        'Are you kidding?

    End Function

    Public Overrides Function DeleteData(ByVal data As Object) As Boolean

        'Are you kidding

    End Function

    ''' <summary>
    ''' Builds a new request from the controls on each call, so no value from an earlier request is
    ''' carried over. ValidateData and SaveData depend on this rebuild happening before they read
    ''' CurrReportReqParms.
    ''' </summary>
    Public Overrides Sub GetData()
        CurrReportReqParms = New WAR910RequestParms(TELTANORClass.UserDiNo, TELTANORClass.UserYear, "0000")

        With CurrReportReqParms
            .ReportTitle = qtbReportTitle.Text
            .SortBy = GetSelectedListItemTag(qcbSortOption)
            .StartDate = qdtStartDate.DateOnScreen
            .EndDate = qdtEndDate.DateOnScreen
            .SelectBy = GetSelectedListItemTag(qcbWarrantsToProcess)
            ' Only the active mode's values are sent. The other side is blanked with spaces of
            ' fixed width: two for the prefix, eight for each range end. For example, with prefix
            ' checked and "AB" typed, DDPrefix is "AB" and both range fields are eight spaces,
            ' whatever the range boxes hold.
            If (optPrefix.Checked) Then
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
            ' Same SSN rule as SavePresets: an unformatted value if IsSSN accepts the text,
            ' otherwise nine spaces.
            If (IsSSN(qtbSSN1.Text)) Then
                .SSN1 = UnformatSSN(qtbSSN1.Text)
            Else
                .SSN1 = Space(9)
            End If
            If (IsSSN(qtbSSN2.Text)) Then
                .SSN2 = UnformatSSN(qtbSSN2.Text)
            Else
                .SSN2 = Space(9)
            End If
            If (IsSSN(qtbSSN3.Text)) Then
                .SSN3 = UnformatSSN(qtbSSN3.Text)
            Else
                .SSN3 = Space(9)
            End If
            If (IsSSN(qtbSSN4.Text)) Then
                .SSN4 = UnformatSSN(qtbSSN4.Text)
            Else
                .SSN4 = Space(9)
            End If
            If (IsSSN(qtbSSN5.Text)) Then
                .SSN5 = UnformatSSN(qtbSSN5.Text)
            Else
                .SSN5 = Space(9)
            End If
            If (IsSSN(qtbSSN6.Text)) Then
                .SSN6 = UnformatSSN(qtbSSN6.Text)
            Else
                .SSN6 = Space(9)
            End If
            If (IsSSN(qtbSSN7.Text)) Then
                .SSN7 = UnformatSSN(qtbSSN7.Text)
            Else
                .SSN7 = Space(9)
            End If
            If (IsSSN(qtbSSN8.Text)) Then
                .SSN8 = UnformatSSN(qtbSSN8.Text)
            Else
                .SSN8 = Space(9)
            End If
            If (IsSSN(qtbSSN9.Text)) Then
                .SSN9 = UnformatSSN(qtbSSN9.Text)
            Else
                .SSN9 = Space(9)
            End If
            If (IsSSN(qtbSSN10.Text)) Then
                .SSN10 = UnformatSSN(qtbSSN10.Text)
            Else
                .SSN10 = Space(9)
            End If
            If (IsSSN(qtbSSN11.Text)) Then
                .SSN11 = UnformatSSN(qtbSSN11.Text)
            Else
                .SSN11 = Space(9)
            End If
            If (IsSSN(qtbSSN12.Text)) Then
                .SSN12 = UnformatSSN(qtbSSN12.Text)
            Else
                .SSN12 = Space(9)
            End If
        End With

    End Sub

    ''' <summary>
    ''' The argument is ignored. The request is always built from the controls.
    ''' </summary>
    Public Overrides Sub GetData(ByVal parms As Object)
        GetData()
    End Sub

    Public Overrides Property HatchColor() As Color
        Get

        End Get
        Set(value As Color)

        End Set
    End Property

    ''' <summary>
    ''' Validation runs first and also refreshes CurrReportReqParms through GetData. That is why the
    ''' request below can use the property directly.
    ''' </summary>
    Public Overrides Function SaveData() As Boolean
        If Not ValidateData() Then
            Return False
        End If

        ' The response is kept in CurrReportRequestResponse, so callers can inspect it after
        ' SaveData returns.
        CurrReportRequestResponse = ReportLauncher.RequestReport(EntryPoint._MySocketProxy, CurrReportReqParms, CMD, "00", "00")
        DisplayStatus(CurrReportRequestResponse.ToString)
        ' Success is whatever the response's IsOK reports. A failed request still has its text
        ' shown in the status strip.
        Return CurrReportRequestResponse.IsOK

    End Function

    ''' <summary>
    ''' The argument is ignored and the save goes through the parameterless path.
    ''' </summary>
    Public Overrides Function SaveData(ByVal data As Object) As Boolean

        Return SaveData()

    End Function

    Public Overrides Sub SetFormMode()

    End Sub

    Public Overrides Sub SetFormMode(ByVal mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)

    End Sub

    ''' <summary>
    ''' Checks are made in a fixed order: selection type, start date, end date, date order, then
    ''' sort order. The first failure focuses the offending control, shows a message and returns
    ''' False, so only one problem is reported at a time.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean
        'This function validates the data on the form for the required fields
        'and returns true if all of the required information is present
        Dim tmpParms As WAR910RequestParms

        ' The checks read the newly built request parameters rather than the controls, so they
        ' test exactly what would be sent.
        GetData()
        tmpParms = CurrReportReqParms
        With tmpParms
            ' A tag of "1" or "2" passes. A value that isn't numeric, as when nothing is selected,
            ' fails.
            If (Not (IsNumeric(.SelectBy))) Then
                qcbWarrantsToProcess.Focus()
                DisplayStatus("Please select the type of warrants to process")
                Return False
            End If
            If (isZeroDate(.StartDate)) Then
                qdtStartDate.MaskedTB.Focus()
                DisplayStatus("Please enter the 'Starting date'")
                Return False
            End If
            If (isZeroDate(.EndDate)) Then
                qdtEndDate.MaskedTB.Focus()
                DisplayStatus("Please enter the 'Ending date'")
                Return False
            End If
            ' Equal dates are allowed. Only an end date before the start date fails, and then
            ' focus goes to the start date.
            If (.EndDate < .StartDate) Then
                qdtStartDate.MaskedTB.Focus()
                DisplayStatus("'Ending date' can't be less than 'Starting date'")
                Return False
            End If
            If (Not (IsNumeric(.SortBy))) Then
                qcbSortOption.Focus()
                DisplayStatus("Please select the sort order")
                Return False
            End If
        End With

        Return True

    End Function

    ''' <summary>
    ''' The argument is ignored. Validation always reads the controls.
    ''' </summary>
    Public Overrides Function ValidateData(ByVal data As Object) As Boolean

        Return ValidateData()

    End Function

#End Region

#Region "Special form properties"

    ''' <summary>
    ''' Read-only here, so the form reads and changes the preset it holds but can't replace it.
    ''' </summary>
    Friend ReadOnly Property CurrPresets As WarrantPresets.WAR910Presets
        Get
            Return _currPresets
        End Get
    End Property

    ''' <summary>
    ''' Set by SaveData after each request and read for its text and IsOK.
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
        Set(ByVal value As Date)
            _currEndDate = value
        End Set
    End Property

    ''' <summary>
    ''' The setter is private, so only this form can change the value while other code can read it.
    ''' </summary>
    Public Property CurrPrintDistrictTotals As Boolean
        Get
            Return _currPrintDistrictTotals
        End Get
        Private Set(ByVal value As Boolean)
            _currPrintDistrictTotals = value
        End Set
    End Property

    Public Property CurrStartDate As Date
        Get
            Return _currStartDate
        End Get
        Private Set(ByVal value As Date)
            _currStartDate = value
        End Set
    End Property

    Public Property CurrSelectBy As String
        Get
            Return _currSelectBy
        End Get
        Private Set(ByVal value As String)
            _currSelectBy = value
        End Set
    End Property

    Public Property CurrSortBy As String
        Get
            Return _currSortBy
        End Get
        Private Set(ByVal value As String)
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

    ''' <summary>
    ''' Replaced by GetData on each call. The private setter means outside code can read the last
    ''' built request but not substitute its own.
    ''' </summary>
    Public Property CurrReportReqParms As WAR910RequestParms
        Get
            Return _currReportReqParms
        End Get
        Private Set(ByVal value As WAR910RequestParms)
            _currReportReqParms = value
        End Set
    End Property

#End Region

End Class
