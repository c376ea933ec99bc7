' Code-behind for a warrant report request form. Toolbar buttons and menu items all go through one
' click handler that dispatches by item name, and each button's Enabled state is copied to the
' menu item of the same name. Validating handlers clean up and check warrant numbers, SSNs, the
' direct deposit prefix and dates as the user leaves each field. ValidateData then re-checks the
' gathered request before a job is submitted. The nested WAR920RequestParms class turns the
' request into one fixed-width string. Its history-filename width follows the same server-type
' test used by Load and ValidateData.
Imports System.ComponentModel
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.TELTANORNetBase.TELTANORApplication
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.TELTANORNetBase.TELTANORSecurity

Partial Public Class frmWAR920
    Inherits VirtualReportForm

#Region " OVERRIDES "

    Public Overrides Sub SetFormMode(ByVal mode As TELTANOREnumerations.DATA_FORM_MODE)

    End Sub
    ''' <summary>
    ''' Runs GetData before the checks, which all read _currReportReqParms. Checks run in a fixed
    ''' order and stop at the first failure. Each failure moves focus to the offending control, puts
    ''' a message in the status line and returns False. True comes back only when every check
    ''' passes, ending with the redeemed posting date.
    ''' </summary>
    Public Overrides Function ValidateData() As Boolean
        GetData()

        With _currReportReqParms

            ' SortBy is stored as " " when set to Nothing, and " " is not numeric, so a sort
            ' option that was never picked fails here.
            If Not IsNumeric(.SortBy) Then

                With qcbSortOption
                    .Focus()
                End With

                DisplayStatus("Please select the sort order")
                Return False

            ElseIf isZeroDate(.StartDate) Then

                With qdtStartDate
                    .MaskedTB.Focus()
                End With

                DisplayStatus("Please enter the 'Starting date'")
                Return False

            ElseIf isZeroDate(.EndDate) Then

                With qdtEndDate
                    .MaskedTB.Focus()
                End With

                DisplayStatus("Please enter the 'Ending date'")
                Return False

            ' When the dates are reversed, focus goes to the start date rather than the end date.
            ElseIf .EndDate < .StartDate Then

                With qdtStartDate
                    .MaskedTB.Focus()
                End With

                DisplayStatus("'Ending date' can't be less than 'Starting date'")
                Return False

            ElseIf Not IsNumeric(.SelectBy) Then

                With qcbWarrantsToProcess
                    .Focus()
                End With

                DisplayStatus("Please select the type of warrants to process")
                Return False

            Else
                ' The filename limits here must agree with frmWAR920_Load, which sets MaxLength
                ' from the same two values.
                Const maxNumberBlocks As Integer = 2 ' max number of blocks in the file name (if any)
                ' A "QDBI" server allows 15 characters per block and any other server type allows
                ' 8.
                Dim maxBlockLength As Integer = If(EntryPoint._MySocketProxy.ServerDataType = "QDBI", 15, 8) ' max length of each block
                ' This is a display string, not a number: it reads "8.8" or "15.15", meaning two
                ' blocks of that length joined by a period.
                Dim maxFilenameLength As String = maxBlockLength.ToString & "." & maxBlockLength.ToString    ' length of filename

                If Trim(.HistoryFilename) = "" Then
                    qtbHistoryFilename.Focus()
                    DisplayStatus("Please enter the history filename")
                    Return False
                Else
                    ' Splits the control's text rather than the request's HistoryFilename. A name
                    ' with no period gives one block.
                    Dim tmp() As String = Split(qtbHistoryFilename.Text, ".")

                    ' More than two blocks fails. For example, "A.B.C" splits into three blocks
                    ' and is rejected.
                    If tmp.Length > maxNumberBlocks Then
                        qtbHistoryFilename.Focus()
                        DisplayStatus("The history filename maximum length is " & maxFilenameLength)
                        Return False
                    Else
                        For Each String1 In tmp
                            ' With the 8-character limit, "ABCDEFGHI.TXT" fails because its first
                            ' block has 9 characters. "ABCDEFGH.TXT" passes.
                            If String1.Length > maxBlockLength Then
                                qtbHistoryFilename.Focus()
                                DisplayStatus("The history filename maximum length is " & maxFilenameLength)
                                Return False
                            End If
                        Next
                    End If
                End If
                If isZeroDate(.RedeemedPostingDate) Then
                    qdtRedeemedPostingDate.Focus()
                    DisplayStatus("Please enter the redeemed posting date")
                    Return False
                Else
                    Return True
                End If
            End If
        End With

    End Function
    ''' <summary>
    ''' The data argument is ignored; validation always reads the form's own controls through the
    ''' parameterless overload.
    ''' </summary>
    Public Overrides Function ValidateData(ByVal data As Object) As Boolean

        Return ValidateData()
    End Function

#End Region

#Region " PROPERTIES "

    ' provides access to the current preset values for parameters that change infrequently
    Friend ReadOnly Property CurrPresets() As WarrantPresets.WAR920Presets
        Get
            Return _currPresets
        End Get
    End Property
    ''' <summary>
    ''' Read by the job script menu item; while it is Nothing, viewing a job script only shows a "No
    ''' job" message.
    ''' </summary>
    Public Property CurrReportRequestResponse() As ReportLauncher.ReportRequestResponse
        Get
            Return _currReportRequestResponse
        End Get
        Set(value As ReportLauncher.ReportRequestResponse)
            _currReportRequestResponse = value
        End Set
    End Property
    Public Property CurrEndDate() As Date
        Get
            Return _currEndDate
        End Get
        Set(value As Date)
            _currEndDate = value
        End Set
    End Property
    ''' <summary>
    ''' The setters on this and the following properties are Private, so only this form can change
    ''' them.
    ''' </summary>
    Public Property CurrPrintDistrictTotals() As Boolean
        Get
            Return _currPrintDistrictTotals
        End Get
        Private Set(value As Boolean)
            _currPrintDistrictTotals = value
        End Set
    End Property
    Public Property CurrStartDate() As Date
        Get
            Return _currStartDate
        End Get
        Private Set(value As Date)
            _currStartDate = value
        End Set
    End Property
    Public Property CurrSelectBy() As String  ' warrant select by
        Get
            Return _currSelectBy
        End Get
        Private Set(value As String)
            _currSelectBy = value
        End Set
    End Property
    Public Property CurrSortBy() As String  ' warrant sort by
        Get
            Return _currSortBy
        End Get
        Private Set(value As String)
            _currSortBy = value
        End Set
    End Property
    ''' <summary>
    ''' The setter is Private, so only this form can change it.
    ''' </summary>
    Public Property Caller() As Object ' last successful caller
        Get
            Return _caller
        End Get
        Private Set(value As Object)
            _caller = value
        End Set
    End Property
    Public ReadOnly Property SSManager() As TELTANORStatusStripManager
        Get
            Return _SSManager
        End Get
    End Property
    ''' <summary>
    ''' Holds the request object that ValidateData checks after GetData has run. The setter is
    ''' Private.
    ''' </summary>
    Public Property CurrReportReqParms() As WAR920RequestParms
        Get
            Return _currReportReqParms
        End Get
        Private Set(value As WAR920RequestParms)
            _currReportReqParms = value
        End Set
    End Property

#End Region

#Region " EVENT PROCS "

    Private Sub tsMain_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsMain.MouseEnter
        ' Moves focus to the tool strip when the pointer enters it. Any exception from Focus is
        ' swallowed, so hovering can never raise an error.
        Try
            tsMain.Focus()
        Catch ex As Exception
            ' do nothing
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves every toolbar button and menu item. It picks an action by testing
    ''' substrings of the item's Name in the order written, and the first match wins. tsbSubmitJob
    ''' and tsmSubmitJob both contain "Submit", so both reach SubmitJob. The tests are
    ''' case-sensitive, so "Preset" does not match "Reset". Renaming an item, or adding one whose
    ''' name contains an earlier keyword, changes which branch it takes.
    ''' </summary>
    Private Sub CentralClickHandler(ByVal sender As Object,
                                    ByVal e As System.EventArgs) Handles tsbReset.Click, tsbPrintScreen.Click,
        tsbSaveReportPreset.Click, tsbRetrieveReportPreset.Click, tsbUndoChanges.Click,
                tsmReset.Click, tsmPrintScreen.Click, tsmSaveReportPreset.Click, tsmRetrieveReportPreset.Click, tsmUndoChanges.Click, tsmClose.Click, tsmRetainParameters.Click, tsmClearOnExit.Click, tsmViewJobScript.Click, tsmShowStatus.Click, tsbSubmitJob.Click, tsmSubmitJob.Click

        If sender Is Nothing Then Return

        ' Senders that are not ToolStripItems are ignored.
        Dim tsItem As ToolStripItem = TryCast(sender, ToolStripItem)

        If tsItem Is Nothing Then Return

        Dim itemName As String = tsItem.Name

        If itemName.Contains("Submit") Then
            SubmitJob(sender, e)

        ElseIf itemName.Contains("Status") Then
            ShowStatus("Client server activity")

        ElseIf itemName.Contains("JobScript") Then
            If CurrReportRequestResponse IsNot Nothing Then
                frmJobScriptViewer.DisplayJobScript(Me, CurrReportRequestResponse.JobNumber,
                                                    CurrReportRequestResponse.JobScriptInfo)
            Else
                MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation, "No job")
            End If

        ElseIf itemName.Contains("Retain") Then
            ' Retain and ClearOnExit are kept mutually exclusive. Checking one unchecks the other,
            ' while unchecking leaves the other as it is.
            tsmRetainParameters.Checked = Not tsmRetainParameters.Checked ' toggle the current value

            If tsmRetainParameters.Checked Then
                tsmClearOnExit.Checked = False
            End If

            ' RetainPresets always mirrors the Retain menu item after either toggle;
            ' frmWAR920_FormClosing reads it to decide whether to save.
            CurrPresets.RetainPresets = tsmRetainParameters.Checked

        ElseIf itemName.Contains("ClearOnExit") Then
            tsmClearOnExit.Checked = Not tsmClearOnExit.Checked ' toggle the current value

            If tsmClearOnExit.Checked Then
                tsmRetainParameters.Checked = False
            End If

            CurrPresets.RetainPresets = tsmRetainParameters.Checked

        ElseIf itemName.Contains("SaveReportPreset") Then
            ' Saving presets unchecks ClearOnExit, so closing the form does not clear the presets
            ' just saved.
            tsmClearOnExit.Checked = False
            SavePresets()

        ElseIf itemName.Contains("RetrieveReportPreset") Then
            LoadPresets()

        ElseIf itemName.Contains("Print") Then
            PrintForm(Me)

        ElseIf itemName.Contains("Undo") Then
            ' Undo and Reset both end in ClearForm.
            ClearForm()

        ElseIf itemName.Contains("Reset") Then
            ClearForm()

        ElseIf itemName.Contains("Close") Then
            CloseForm(Me)

        End If

    End Sub
    ''' <summary>
    ''' Keeps each menu item's Enabled state in step with the toolbar button of the same suffix. The
    ''' name is built by replacing the first three characters with "tsm"; for example,
    ''' tsbUndoChanges maps to tsmUndoChanges.
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbReset.EnabledChanged, tsbPrintScreen.EnabledChanged,
                                                                                                             tsbSaveReportPreset.EnabledChanged, tsbRetrieveReportPreset.EnabledChanged, tsbUndoChanges.EnabledChanged, tsbSubmitJob.EnabledChanged
        If sender Is Nothing Then Return

        ' CType throws if any other kind of item is wired to this handler; only ToolStripButtons
        ' are listed.
        Dim tsBut As ToolStripButton = CType(sender, ToolStripButton)
        Dim tsMenItmName As String = String.Concat("tsm", tsBut.Name.Substring(3))
        Dim tsMenItm As ToolStripMenuItem = Nothing

        ' Every top-level menu is searched, because the matching item may sit in any dropdown.
        For IX As Integer = 0 To (MenuStrip1.Items.Count - 1)
            Try
                ' A top-level item that is not a ToolStripMenuItem makes the cast throw, and that
                ' menu is skipped. The string indexer returns Nothing when no item has that name.
                tsMenItm = DirectCast(DirectCast(MenuStrip1.Items(IX), ToolStripMenuItem).DropDownItems(tsMenItmName), ToolStripMenuItem)
            Catch ex As Exception
                Continue For
            End Try

            If tsMenItm IsNot Nothing Then tsMenItm.Enabled = tsBut.Enabled

        Next IX

    End Sub
    ''' <summary>
    ''' Filters keystrokes for the first warrant box only. Alt and Control combinations pass through
    ''' untouched. Characters that get in by other means, such as pasting, are caught by the
    ''' Validating handler.
    ''' </summary>
    Private Sub qtbWarrant1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles qtbWarrant1.KeyDown
        ' only allow numbers in these textboxes (no decimal point) 
        If e.Alt Or e.Control Then Exit Sub

        ' possible authorized special non-digit keys
        ' shift allows tab, navigation, insert and delete keys
        If e.Shift Then
            ' With Shift held, only Tab and the navigation, Insert and Delete keys are allowed.
            ' This blocks the symbols produced by Shift plus a digit key.
            Select Case e.KeyCode
                Case Keys.Tab, Keys.End, Keys.Home, Keys.Left, Keys.Up, Keys.Right, Keys.Down, Keys.Insert, Keys.Delete
                Case Else ' block invalid characters
                    e.SuppressKeyPress = True
            End Select
        Else
            ' Without modifiers, the top-row and numeric keypad digits are allowed, along with
            ' navigation, Delete, Backspace and Tab. Everything else is suppressed, including the
            ' decimal point.
            Select Case e.KeyCode
                Case Keys.Left, Keys.Up, Keys.Right, Keys.Down, Keys.Home, Keys.End, Keys.Delete, Keys.Back, Keys.Tab,
                            Keys.D0 To Keys.D9, Keys.NumPad0 To Keys.NumPad9
                Case Else ' block invalid characters
                    e.SuppressKeyPress = True
            End Select
        End If
    End Sub
    Private Sub qtbWarrant1_TextChanged(sender As Object, e As System.EventArgs) Handles qtbWarrant1.TextChanged

    End Sub
    ''' <summary>
    ''' Shared by all twelve warrant boxes and both direct deposit range boxes. Setting e.Cancel
    ''' keeps focus in the box until its text is valid.
    ''' </summary>
    Private Sub qtbWarrant1_Validating(sender As Object, e As CancelEventArgs) Handles qtbWarrant1.Validating, qtbWarrant12.Validating, qtbWarrant11.Validating, qtbWarrant10.Validating, qtbWarrant9.Validating, qtbWarrant8.Validating, qtbWarrant7.Validating, qtbWarrant6.Validating, qtbWarrant5.Validating, qtbWarrant4.Validating, qtbWarrant3.Validating, qtbWarrant2.Validating,
                                                                                                                                                                               qtbDDRangeFrom.Validating, qtbDDRangeTo.Validating
        Dim qtb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        Dim str As String = qtb.Text

        ' Clears any earlier message first, so a stale error does not stay up after the value is
        ' fixed.
        DisplayStatus("")

        ' pad this with zeroes
        If str.Trim = "" Then
            ' A box holding only spaces is emptied, so blanks are treated as "not entered".
            qtb.Text = ""

        ElseIf System.Text.RegularExpressions.Regex.IsMatch(str.Trim, "^[0-9]+$") Then

            ' Numeric entries shorter than 8 are filled out to 8 characters with "0". For example,
            ' "123" becomes an 8-character value, matching the 8-character warrant and range
            ' fields in the request string.
            If str.Length < 8 Then
                str = GetFixedLengthString(str.Trim, 8, "0"c, False)
                qtb.Text = str
            End If
        Else
            DisplayStatus("Warrant number must be numeric")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' An empty prefix is allowed, while a one-character numeric prefix is rejected as incomplete
    ''' and holds focus.
    ''' </summary>
    Private Sub qtbDDPrefix_Validating(ByVal sender As Object,
                                       ByVal e As CancelEventArgs) Handles qtbDDPrefix.Validating
        Dim qtb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        Dim str As String = qtb.Text

        DisplayStatus("")

        If str.Trim = "" Then
            qtb.Text = ""

        ElseIf IsNumeric(str) Then

            If str.Length < 2 Then
                DisplayStatus("Direct deposit prefix incomplete")
                e.Cancel = True
            End If
        Else
            DisplayStatus("Direct deposit prefix must be numeric")
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Selecting all text on focus lets typing replace the whole entry instead of adding to it.
    ''' </summary>
    Private Sub qtb_GotFocus(sender As Object, e As System.EventArgs) Handles qtbWarrant1.GotFocus, qtbWarrant5.GotFocus, qtbWarrant2.GotFocus, qtbWarrant9.GotFocus, qtbWarrant6.GotFocus, qtbWarrant10.GotFocus, qtbWarrant3.GotFocus, qtbWarrant7.GotFocus, qtbWarrant11.GotFocus, qtbWarrant4.GotFocus, qtbWarrant8.GotFocus, qtbWarrant12.GotFocus,
                                                                                                                qtbSSN1.GotFocus, qtbSSN5.GotFocus, qtbSSN2.GotFocus, qtbSSN9.GotFocus, qtbSSN6.GotFocus, qtbSSN10.GotFocus, qtbSSN3.GotFocus, qtbSSN7.GotFocus, qtbSSN11.GotFocus, qtbSSN4.GotFocus, qtbSSN8.GotFocus, qtbSSN12.GotFocus,
                                                                                                                qtbReportTitle.GotFocus,
                                                                                                                qtbDDRangeFrom.GotFocus, qtbDDRangeTo.GotFocus,
                                                                                                                qtbDDPrefix.GotFocus,
                                                                                                                qtbHistoryFilename.GotFocus
        TryCast(sender, TELTANORTextBox).SelectAll()
    End Sub
    ''' <summary>
    ''' Dashes are removed before counting, so "123-45-678" counts 8 digits and is reported as
    ''' incomplete. Exactly 9 digits are rewritten through FormatSSN, and any other count or
    ''' non-numeric text cancels the focus change.
    ''' </summary>
    Private Sub qtbSSN_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles qtbSSN1.Validating, qtbSSN2.Validating, qtbSSN3.Validating, qtbSSN4.Validating, qtbSSN5.Validating, qtbSSN6.Validating, qtbSSN7.Validating, qtbSSN8.Validating, qtbSSN9.Validating, qtbSSN10.Validating, qtbSSN11.Validating, qtbSSN12.Validating
        Dim qtb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        Dim str As String = qtb.Text

        DisplayStatus("")

        If str.Trim = "" Then
            qtb.Text = ""
        Else
            ' strip out dashes
            str = Replace(str, "-", "")

            ' check for a valid number and format it
            If IsNumeric(str) Then
                If str.Length = 9 Then
                    qtb.Text = FormatSSN(str)

                ElseIf str.Length < 9 Then
                    DisplayStatus("SSN is incomplete")
                    e.Cancel = True

                ElseIf str.Length > 9 Then
                    DisplayStatus("SSN has too many digits")
                    e.Cancel = True

                End If
            Else
                DisplayStatus("SSN is not numeric")
                e.Cancel = True

            End If
        End If
    End Sub
    ''' <summary>
    ''' Both option buttons share this handler. Whichever one changes, the prefix box is editable
    ''' and in the tab order only when optPrefix is checked, and the two range boxes only when
    ''' optRange is checked.
    ''' </summary>
    Private Sub optRange_CheckedChanged(sender As Object, e As System.EventArgs) Handles optRange.CheckedChanged, optPrefix.CheckedChanged
        qtbDDPrefix.Editable = optPrefix.Checked
        qtbDDPrefix.TabStop = optPrefix.Checked
        qtbDDRangeFrom.Editable = optRange.Checked
        qtbDDRangeFrom.TabStop = optRange.Checked
        qtbDDRangeTo.Editable = optRange.Checked
        qtbDDRangeTo.TabStop = optRange.Checked
    End Sub
    ''' <summary>
    ''' Checks the start and end date editors only when the edited text parses as a date and both
    ''' dates on screen are non-zero. A reversed pair only shows a status message here and does not
    ''' cancel the focus change; ValidateData rejects it later.
    ''' </summary>
    Private Sub DateEdStart_Validating(sender As Object, e As CancelEventArgs) Handles DateEdStart.Validating, DateEdEnd.Validating
        Dim oMaskedTextBox As MaskedTextBox = TryCast(sender, MaskedTextBox)
        Dim tStartDate As Date

        DisplayStatus("")

        If Date.TryParse(oMaskedTextBox.Text, tStartDate) Then
            With qdtStartDate ' DateEdStart
            End With
            With qdtEndDate   ' DateEdEnd
            End With

            Dim tSDate As Date = qdtStartDate.DateOnScreen
            Dim tEDate As Date = qdtEndDate.DateOnScreen

            If Not isZeroDate(tSDate) AndAlso Not isZeroDate(tEDate) Then

                If tEDate < tSDate Then
                    DisplayStatus("End date cannot be less than Start date")
                End If

                Select Case oMaskedTextBox.Name
                    Case "DateEdStart"

                    Case "DateEdEnd"

                End Select

            End If

        End If

    End Sub
    Private Sub qtbHistoryFilename_TextChanged(sender As System.Object, e As System.EventArgs) Handles qtbHistoryFilename.TextChanged

    End Sub
    Private Sub qdtRedeemedPostingDate_ValueChanged(sender As System.Object, e As System.EventArgs) Handles qdtRedeemedPostingDate.ValueChanged

    End Sub
    ''' <summary>
    ''' RetainPresets is set by the Retain and ClearOnExit menu items. Presets are saved first and
    ''' then cleared when ClearOnExit is checked; because the two items exclude each other, at most
    ''' one of these normally applies.
    ''' </summary>
    Private Sub frmWAR920_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' save parameters if indicated
        If CurrPresets.RetainPresets Then SavePresets()

        If tsmClearOnExit.Checked Then
            ClearPresets()
        End If

    End Sub
    ''' <summary>
    ''' Any key press clears the status line, and any exception from DisplayStatus is swallowed.
    ''' </summary>
    Private Sub frmWAR920_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Try
            DisplayStatus(Nothing)
        Catch ex As Exception
            ' do nothing
        End Try
    End Sub
    ''' <summary>
    ''' Sizes the history filename box to the longest name that ValidateData accepts.
    ''' </summary>
    Private Sub frmWAR920_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Const maxNumberBlocks As Integer = 2 ' max number of blocks in the file name (if any)
        ' This must match ValidateData and the width used for the history filename in
        ' WAR920RequestParms.ToString.
        Dim maxBlockLength As Integer = If(EntryPoint._MySocketProxy.ServerDataType = "QDBI", 15, 8) ' max length of each block
        Dim textSize As Size

        ' setup range for history filename
        qtbHistoryFilename.MaxLength = maxNumberBlocks * maxBlockLength + 1 ' extra for period between two blocks

        ' set length of history filename control to fit the longest filename
        Using g As System.Drawing.Graphics = qtbHistoryFilename.CreateGraphics
            ' Measures two blocks of "W", a wide glyph, joined by a period. The 12 pixels added
            ' below leave room for the box's border and margins.
            textSize = g.MeasureString(New String("W"c, maxBlockLength) & "." &
                                       New String("W"c, maxBlockLength),
                                       qtbHistoryFilename.Font).ToSize
        End Using

        qtbHistoryFilename.Width = textSize.Width + 12
    End Sub

#End Region

#Region "Nested Types & Structures"

    ''' <summary>Represents the parameters for the WAR920 Report Request</summary>
    Partial Public Class WAR920RequestParms
        Implements IReportRequestParms

#Region " CONSTANTS "

#End Region

#Region " PROPERTIES "

        ''' <summary>
        ''' Used only as the StringBuilder's starting capacity in ToString; the request string's
        ''' length is not checked against it.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = 4000

        Public Property Dist() As String
            Get
                Return _dist
            End Get
            Set(value As String)
                _dist = value
            End Set
        End Property
        Public Property [EndDate]() As Date
            Get
                Return _endDate
            End Get
            Set(value As Date)
                _endDate = value
            End Set
        End Property
        Public Property FY() As String
            Get
                Return _FY
            End Get
            Set(value As String)
                _FY = value
            End Set
        End Property
        Public Property StartDate() As Date
            Get
                Return _startDate
            End Get
            Set(value As Date)
                _startDate = value
            End Set
        End Property
        Public Property SiteNumber() As String
            Get
                Return _siteNumber
            End Get
            Set(value As String)
                _siteNumber = value
            End Set
        End Property
        Public Property StreamFile() As String
            Get
                Return _streamFile
            End Get
            Set(value As String)
                _streamFile = value
            End Set
        End Property
        Public Property SortBy() As String
            Get
                Return _sortBy
            End Get
            Set(value As String)
                ' Nothing is stored as a single space, so the .Trim in ToString cannot fail on
                ' this field.
                If value Is Nothing Then value = " "

                _sortBy = value
            End Set
        End Property
        Public Property SelectBy() As String
            Get
                Return _selectBy
            End Get
            Set(value As String)
                ' Nothing is stored as a single space, for the same reason as SortBy.
                If value Is Nothing Then value = " "

                _selectBy = value
            End Set
        End Property
        Public Property ReportTitle() As String
            Get
                Return _ReportTitle
            End Get
            Set(value As String)
                _ReportTitle = value
            End Set
        End Property
        Public Property DDPrefix() As String
            Get
                Return _DDPrefix
            End Get
            Set(value As String)
                _DDPrefix = value
            End Set
        End Property
        Public Property DDRangeFrom() As String
            Get
                Return _DDRangeFrom
            End Get
            Set(value As String)
                _DDRangeFrom = value
            End Set
        End Property
        Public Property DDRangeTo() As String
            Get
                Return _DDRangeTo
            End Get
            Set(value As String)
                _DDRangeTo = value
            End Set
        End Property
        Public Property Warrant1() As String
            Get
                Return _Warrant1
            End Get
            Set(value As String)
                _Warrant1 = value
            End Set
        End Property
        Public Property Warrant2() As String
            Get
                Return _Warrant2
            End Get
            Set(value As String)
                _Warrant2 = value
            End Set
        End Property
        Public Property Warrant3() As String
            Get
                Return _Warrant3
            End Get
            Set(value As String)
                _Warrant3 = value
            End Set
        End Property
        Public Property Warrant4() As String
            Get
                Return _Warrant4
            End Get
            Set(value As String)
                _Warrant4 = value
            End Set
        End Property
        Public Property Warrant5() As String
            Get
                Return _Warrant5
            End Get
            Set(value As String)
                _Warrant5 = value
            End Set
        End Property

#End Region

#Region " FIELDS AND PROPERTIES FOR WAR920 REPORT REQUEST"

        ''' <summary>
        ''' The defaults below are runs of spaces as long as each field's width in ToString, so a
        ''' field left unset still produces a field of the right width.
        ''' </summary>
        Private _dist As String
        Private _FY As String
        ''' <summary>
        ''' Default site number; the constructor overrides it when one is passed.
        ''' </summary>
        Private _siteNumber As String = "0000"
        Private _streamFile As String = "WAR920ST.!PJSCH.!PACT"
        ''' <summary>
        ''' A block of 3670 spaces appended unchanged at the end of every request string, after all
        ''' the named fields.
        ''' </summary>
        Private _rfu As String = Space(3670)

        Private _ReportTitle As String = Space(30)
        Private _sortBy As String = Space(1)
        ''' <summary>
        ''' Zero dates are what ValidateData's isZeroDate checks treat as "not entered".
        ''' </summary>
        Private _startDate As Date = TELTANORDateTimePicker.ZERO_DATE
        Private _endDate As Date = TELTANORDateTimePicker.ZERO_DATE
        Private _selectBy As String = Space(1)
        Private _DDPrefix As String = Space(2)
        Private _DDRangeFrom As String = Space(8)
        Private _DDRangeTo As String = Space(8)
        Private _Warrant1 As String = Space(8)
        Private _Warrant2 As String = Space(8)
        Private _Warrant3 As String = Space(8)
        Private _Warrant4 As String = Space(8)
        Private _Warrant5 As String = Space(8)


#End Region

#Region " CONSTRUCTORS "

        ''' <summary>
        ''' Private, so callers must go through the constructor that takes the district and fiscal
        ''' year.
        ''' </summary>
        Private Sub New()
            ' do nothing
        End Sub
        Public Sub New(ByVal dist As String, ByVal fy As String, Optional ByVal siteNumber As String = "0000")
            Me.Dist = dist
            Me.FY = fy
            Me.SiteNumber = siteNumber
        End Sub

#End Region

#Region " METHODS "

        ''' <summary>
        ''' Builds the request as one fixed-width string. The order and widths of the appends are
        ''' its layout: changing either shifts every later field. Text fields are trimmed and then
        ''' fitted to their width with spaces by GetFixedLengthString. Dist is instead fitted to 3
        ''' characters with "0". Declared Overloads with Implements, so calls made through
        ''' IReportRequestParms reach this method.
        ''' </summary>
        Public Overloads Function ToString() As String Implements IReportRequestParms.ToString
            Dim builder As New Text.StringBuilder(SIZE)

            ' Routine to generate the request

            builder.Append(GetFixedLengthString(Dist, 3, "0"c, False))
            ' FY passes through getFullYear and SiteNumber is appended as it stands, so their
            ' widths depend on the values supplied.
            builder.Append(getFullYear(FY))
            builder.Append(SiteNumber)
            builder.Append(GetFixedLengthString(StreamFile, 30, " "c, True))
            builder.Append(GetFixedLengthString(_ReportTitle.Trim, 30, " "c, True))
            ' The single-character sort and select codes go out as " " when they were never set.
            builder.Append(GetFixedLengthString(_sortBy.Trim, 1, " "c, True))
            ' Both dates go through getMMDDYYDateFromDate.
            builder.Append(getMMDDYYDateFromDate(_startDate))
            builder.Append(getMMDDYYDateFromDate(_endDate))
            builder.Append(GetFixedLengthString(_selectBy.Trim, 1, " "c, True))
            builder.Append(GetFixedLengthString(_DDPrefix.Trim, 2, " "c, True))
            builder.Append(GetFixedLengthString(_DDRangeFrom.Trim, 8, " "c, True))
            builder.Append(GetFixedLengthString(_DDRangeTo.Trim, 8, " "c, True))
            builder.Append(GetFixedLengthString(_Warrant1.Trim, 8, " "c, True))
            builder.Append(GetFixedLengthString(_Warrant2.Trim, 8, " "c, True))
            builder.Append(GetFixedLengthString(_Warrant3.Trim, 8, " "c, True))
            builder.Append(GetFixedLengthString(_Warrant4.Trim, 8, " "c, True))
            builder.Append(GetFixedLengthString(_Warrant5.Trim, 8, " "c, True))
            builder.Append(GetFixedLengthString(_Warrant6.Trim, 8, " "c, True))
            builder.Append(GetFixedLengthString(_Warrant7.Trim, 8, " "c, True))
            builder.Append(GetFixedLengthString(_Warrant8.Trim, 8, " "c, True))
            builder.Append(GetFixedLengthString(_Warrant9.Trim, 8, " "c, True))
            builder.Append(GetFixedLengthString(_Warrant10.Trim, 8, " "c, True))
            builder.Append(GetFixedLengthString(_Warrant11.Trim, 8, " "c, True))
            builder.Append(GetFixedLengthString(_Warrant12.Trim, 8, " "c, True))

            ' Twelve SSN fields of 9 characters each follow the twelve 8-character warrant fields.
            builder.Append(GetFixedLengthString(_SSN1.Trim, 9, " "c, True))
            builder.Append(GetFixedLengthString(_SSN2.Trim, 9, " "c, True))
            builder.Append(GetFixedLengthString(_SSN3.Trim, 9, " "c, True))
            builder.Append(GetFixedLengthString(_SSN4.Trim, 9, " "c, True))
            builder.Append(GetFixedLengthString(_SSN5.Trim, 9, " "c, True))
            builder.Append(GetFixedLengthString(_SSN6.Trim, 9, " "c, True))
            builder.Append(GetFixedLengthString(_SSN7.Trim, 9, " "c, True))
            builder.Append(GetFixedLengthString(_SSN8.Trim, 9, " "c, True))
            builder.Append(GetFixedLengthString(_SSN9.Trim, 9, " "c, True))
            builder.Append(GetFixedLengthString(_SSN10.Trim, 9, " "c, True))
            builder.Append(GetFixedLengthString(_SSN11.Trim, 9, " "c, True))
            builder.Append(GetFixedLengthString(_SSN12.Trim, 9, " "c, True))

            ' The history filename field is 31 characters for a "QDBI" server and 17 otherwise.
            ' These equal 2 * 15 + 1 and 2 * 8 + 1, the MaxLength that frmWAR920_Load gives the
            ' filename box.
            builder.Append(GetFixedLengthString(_HistoryFilename.Trim, If(EntryPoint._MySocketProxy.ServerDataType = "QDBI", 31, 17), " "c, True))
            builder.Append(getMMDDYYDateFromDate(_RedeemedPostingDate))
            builder.Append(_rfu)

            Return builder.ToString

        End Function

#End Region

    End Class

#End Region

End Class
