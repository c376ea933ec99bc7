' Builds the fixed-width WAR910 request record and runs the form's toolbar, menu and
' input-checking events. The validating handlers tidy what the user types: warrant and range
' numbers are zero-filled to 8 characters, SSNs are checked for 9 digits and then formatted, and
' the prefix must be 2 numeric characters. The nested WAR910RequestParms holds one value per
' record field. Its ToString trims each value, fits it to a set width and joins the values in a
' fixed order. The Retain and ClearOnExit menu checks share state with CurrPresets.RetainPresets,
' and FormClosing reads both when the form closes.
Option Explicit On

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports WarrantPresets

Partial Public Class frmWAR910
    Inherits VirtualReportForm

    ''' <summary>
    ''' Holds the report parameters as strings and dates and turns them into one positional record.
    ''' Each field's position depends only on the widths of the fields before it.
    ''' </summary>
    Public Class WAR910RequestParms
        Implements IReportRequestParms

        ''' <summary>
        ''' Serves only as the StringBuilder's starting capacity; nothing cuts or pads the record to
        ''' this size. Worked total: 3 (dist) + 4 (default site) + 30 + 30 + 1 + 1 + 2 + 8 + 8 + 96
        ''' (12 warrants × 8) + 108 (12 SSNs × 9) + 3693 (filler) = 3984. If the year adds 4
        ''' characters and each date adds 6, the record comes to exactly 4000.
        ''' </summary>
        Public Shared ReadOnly SIZE As Integer = 4000

        Private _dist As String
        Private _FY As String
        ''' <summary>
        ''' ToString appends this value without fitting it, so its length passes straight into the
        ''' record. The default "0000" takes 4 characters.
        ''' </summary>
        Private _siteNumber As String = "0000"
        ''' <summary>
        ''' Fitted to 30 characters in ToString, so a longer stream name is cut to that width.
        ''' </summary>
        Private _streamFile As String = "WAR910ST.!PJSCH.!PACT"
        ''' <summary>
        ''' Trailing filler, appended as is with no trim or fit. Its 3693 spaces decide how long the
        ''' record runs after the SSN fields.
        ''' </summary>
        Private _rfu As String = Space(3693)
        ''' <summary>
        ''' The space-filled defaults below are trimmed and refitted in ToString, so an untouched
        ''' field comes out as blanks of its full width.
        ''' </summary>
        Private _ReportTitle As String = Space(30)
        Private _sortBy As String = Space(1)
        ''' <summary>
        ''' A zero date is the "not set" value. It still passes through getMMDDYYDateFromDate when
        ''' the record is built.
        ''' </summary>
        Private _startDate As Date = TELTANORDateTimePicker.ZERO_DATE
        Private _endDate As Date = TELTANORDateTimePicker.ZERO_DATE
        Private _selectBy As String = Space(1)
        Private _DDPrefix As String = Space(2)
        Private _DDRangeFrom As String = Space(8)
        Private _DDRangeTo As String = Space(8)
        ''' <summary>
        ''' Twelve warrant slots, each 8 wide in the record. An unused slot becomes 8 spaces, so
        ''' later fields keep their positions.
        ''' </summary>
        Private _Warrant1 As String = Space(8)
        Private _Warrant2 As String = Space(8)
        Private _Warrant3 As String = Space(8)
        Private _Warrant4 As String = Space(8)
        Private _Warrant5 As String = Space(8)
        Private _Warrant6 As String = Space(8)
        Private _Warrant7 As String = Space(8)
        Private _Warrant8 As String = Space(8)
        Private _Warrant9 As String = Space(8)
        Private _Warrant10 As String = Space(8)
        Private _Warrant11 As String = Space(8)
        Private _Warrant12 As String = Space(8)
        ''' <summary>
        ''' Twelve SSN slots, each 9 wide in the record. They are trimmed and fitted the same way as
        ''' the warrant slots.
        ''' </summary>
        Private _SSN1 As String = Space(9)
        Private _SSN2 As String = Space(9)
        Private _SSN3 As String = Space(9)
        Private _SSN4 As String = Space(9)
        Private _SSN5 As String = Space(9)
        Private _SSN6 As String = Space(9)
        Private _SSN7 As String = Space(9)
        Private _SSN8 As String = Space(9)
        Private _SSN9 As String = Space(9)
        Private _SSN10 As String = Space(9)
        Private _SSN11 As String = Space(9)
        Private _SSN12 As String = Space(9)


        ''' <summary>
        ''' Private, so an instance can only be made through the constructor that takes dist and fy.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Sets its values through the properties. The optional site number defaults to the same
        ''' "0000" as the field.
        ''' </summary>
        Sub New(dist As String, fy As String, Optional ByVal siteNumber As String = "0000")
            Me.Dist = dist
            Me.FY = fy
            Me.SiteNumber = siteNumber
        End Sub

        ''' <summary>
        ''' Declared with Overloads rather than Overrides, so it hides Object.ToString. A call
        ''' through an Object-typed reference gets the base method and not this record. The order of
        ''' the Append calls is the record layout: moving one shifts every field after it.
        ''' </summary>
        Public Overloads Function ToString() As String Implements IReportRequestParms.ToString
            Dim newRequest As New System.Text.StringBuilder(SIZE)
            ' Fitted to 3 characters with "0" as the fill. The fill and the False flag are the
            ' same ones the warrant validator uses to zero-fill numbers.
            newRequest.Append(GetFixedLengthString(Me.Dist, 3, "0", False))
            newRequest.Append(getFullYear(Me.FY))
            ' Appended without fitting. A site number that is not 4 characters moves every later
            ' field.
            newRequest.Append(Me.SiteNumber)
            newRequest.Append(GetFixedLengthString(StreamFile, 30, " ", True))
            ' Reads the backing fields and calls Trim. Apart from SortBy and SelectBy, the setters
            ' store Nothing as given, so Trim would throw here. Callers must assign strings, never
            ' Nothing.
            newRequest.Append(GetFixedLengthString(Me._ReportTitle.Trim, 30, " ", True))
            newRequest.Append(GetFixedLengthString(Me._sortBy.Trim, 1, " ", True))
            newRequest.Append(getMMDDYYDateFromDate(_startDate))
            newRequest.Append(getMMDDYYDateFromDate(_endDate))
            newRequest.Append(GetFixedLengthString(Me._selectBy.Trim, 1, " ", True))
            newRequest.Append(GetFixedLengthString(Me._DDPrefix.Trim, 2, " ", True))
            newRequest.Append(GetFixedLengthString(Me._DDRangeFrom.Trim, 8, " ", True))
            newRequest.Append(GetFixedLengthString(Me._DDRangeTo.Trim, 8, " ", True))
            newRequest.Append(GetFixedLengthString(Me._Warrant1.Trim, 8, " ", True))
            newRequest.Append(GetFixedLengthString(Me._Warrant2.Trim, 8, " ", True))
            newRequest.Append(GetFixedLengthString(Me._Warrant3.Trim, 8, " ", True))
            newRequest.Append(GetFixedLengthString(Me._Warrant4.Trim, 8, " ", True))
            newRequest.Append(GetFixedLengthString(Me._Warrant5.Trim, 8, " ", True))
            newRequest.Append(GetFixedLengthString(Me._Warrant6.Trim, 8, " ", True))
            newRequest.Append(GetFixedLengthString(Me._Warrant7.Trim, 8, " ", True))
            newRequest.Append(GetFixedLengthString(Me._Warrant8.Trim, 8, " ", True))
            newRequest.Append(GetFixedLengthString(Me._Warrant9.Trim, 8, " ", True))
            newRequest.Append(GetFixedLengthString(Me._Warrant10.Trim, 8, " ", True))
            newRequest.Append(GetFixedLengthString(Me._Warrant11.Trim, 8, " ", True))
            newRequest.Append(GetFixedLengthString(Me._Warrant12.Trim, 8, " ", True))
            newRequest.Append(GetFixedLengthString(Me._SSN1.Trim, 9, " ", True))
            newRequest.Append(GetFixedLengthString(Me._SSN2.Trim, 9, " ", True))
            newRequest.Append(GetFixedLengthString(Me._SSN3.Trim, 9, " ", True))
            newRequest.Append(GetFixedLengthString(Me._SSN4.Trim, 9, " ", True))
            newRequest.Append(GetFixedLengthString(Me._SSN5.Trim, 9, " ", True))
            newRequest.Append(GetFixedLengthString(Me._SSN6.Trim, 9, " ", True))
            newRequest.Append(GetFixedLengthString(Me._SSN7.Trim, 9, " ", True))
            newRequest.Append(GetFixedLengthString(Me._SSN8.Trim, 9, " ", True))
            newRequest.Append(GetFixedLengthString(Me._SSN9.Trim, 9, " ", True))
            newRequest.Append(GetFixedLengthString(Me._SSN10.Trim, 9, " ", True))
            newRequest.Append(GetFixedLengthString(Me._SSN11.Trim, 9, " ", True))
            newRequest.Append(GetFixedLengthString(Me._SSN12.Trim, 9, " ", True))
            ' The filler goes last and untrimmed, after the twelfth SSN.
            newRequest.Append(Me._rfu)
            Return newRequest.ToString
        End Function

        ''' <summary>
        ''' This property and the others without extra code store and return the value unchanged.
        ''' All trimming and fitting happen later, in ToString.
        ''' </summary>
        Public Property Dist As String
            Get
                Return Me._dist
            End Get
            Set(ByVal value As String)
                Me._dist = value
            End Set
        End Property

        Public Property EndDate As Date
            Get
                Return Me._endDate
            End Get
            Set(ByVal value As Date)
                Me._endDate = value
            End Set
        End Property

        Public Property FY As String
            Get
                Return Me._FY
            End Get
            Set(ByVal value As String)
                Me._FY = value
            End Set
        End Property

        Public Property StartDate As Date
            Get
                Return Me._startDate
            End Get
            Set(ByVal value As Date)
                Me._startDate = value
            End Set
        End Property

        Public Property SiteNumber As String
            Get
                Return Me._siteNumber
            End Get
            Set(ByVal value As String)
                Me._siteNumber = value
            End Set
        End Property

        Public Property StreamFile As String
            Get
                Return Me._streamFile
            End Get
            Set(ByVal value As String)
                Me._streamFile = value
            End Set
        End Property

        Public Property SortBy As String
            Get
                Return Me._sortBy
            End Get
            Set(ByVal value As String)
                ' Nothing becomes one space so that Trim in ToString does not fail. After
                ' trimming, the field is written as a single blank.
                If value Is Nothing Then value = " "
                Me._sortBy = value
            End Set
        End Property

        Public Property SelectBy As String
            Get
                Return Me._selectBy
            End Get
            Set(ByVal value As String)
                ' Same Nothing guard as SortBy, for the 1-character select field.
                If value Is Nothing Then value = " "
                Me._selectBy = value
            End Set
        End Property

        Public Property ReportTitle As String
            Get
                Return Me._ReportTitle
            End Get
            Set(ByVal value As String)
                Me._ReportTitle = value
            End Set
        End Property

        Public Property DDPrefix As String
            Get
                Return Me._DDPrefix
            End Get
            Set(ByVal value As String)
                Me._DDPrefix = value
            End Set
        End Property

        Public Property DDRangeFrom As String
            Get
                Return Me._DDRangeFrom
            End Get
            Set(ByVal value As String)
                Me._DDRangeFrom = value
            End Set
        End Property

        Public Property DDRangeTo As String
            Get
                Return Me._DDRangeTo
            End Get
            Set(ByVal value As String)
                Me._DDRangeTo = value
            End Set
        End Property

        ''' <summary>
        ''' Stored untrimmed. The form's validator zero-fills input to 8 characters, but a longer
        ''' value set here is only cut to 8 when ToString fits it.
        ''' </summary>
        Public Property Warrant1 As String
            Get
                Return Me._Warrant1
            End Get
            Set(ByVal value As String)
                Me._Warrant1 = value
            End Set
        End Property

        Public Property Warrant2 As String
            Get
                Return Me._Warrant2
            End Get
            Set(ByVal value As String)
                Me._Warrant2 = value
            End Set
        End Property

        Public Property Warrant3 As String
            Get
                Return Me._Warrant3
            End Get
            Set(ByVal value As String)
                Me._Warrant3 = value
            End Set
        End Property

        Public Property Warrant4 As String
            Get
                Return Me._Warrant4
            End Get
            Set(ByVal value As String)
                Me._Warrant4 = value
            End Set
        End Property

        Public Property Warrant5 As String
            Get
                Return Me._Warrant5
            End Get
            Set(ByVal value As String)
                Me._Warrant5 = value
            End Set
        End Property

        Public Property Warrant6 As String
            Get
                Return Me._Warrant6
            End Get
            Set(ByVal value As String)
                Me._Warrant6 = value
            End Set
        End Property

        Public Property Warrant7 As String
            Get
                Return Me._Warrant7
            End Get
            Set(ByVal value As String)
                Me._Warrant7 = value
            End Set
        End Property

        Public Property Warrant8 As String
            Get
                Return Me._Warrant8
            End Get
            Set(ByVal value As String)
                Me._Warrant8 = value
            End Set
        End Property

        Public Property Warrant9 As String
            Get
                Return Me._Warrant9
            End Get
            Set(ByVal value As String)
                Me._Warrant9 = value
            End Set
        End Property

        Public Property Warrant10 As String
            Get
                Return Me._Warrant10
            End Get
            Set(ByVal value As String)
                Me._Warrant10 = value
            End Set
        End Property

        Public Property Warrant11 As String
            Get
                Return Me._Warrant11
            End Get
            Set(ByVal value As String)
                Me._Warrant11 = value
            End Set
        End Property

        Public Property Warrant12 As String
            Get
                Return Me._Warrant12
            End Get
            Set(ByVal value As String)
                Me._Warrant12 = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as given. ToString trims it and fits it to the 9-character slot.
        ''' </summary>
        Public Property SSN1 As String
            Get
                Return Me._SSN1
            End Get
            Set(ByVal value As String)
                Me._SSN1 = value
            End Set
        End Property

        Public Property SSN2 As String
            Get
                Return Me._SSN2
            End Get
            Set(ByVal value As String)
                Me._SSN2 = value
            End Set
        End Property

        Public Property SSN3 As String
            Get
                Return Me._SSN3
            End Get
            Set(ByVal value As String)
                Me._SSN3 = value
            End Set
        End Property

        Public Property SSN4 As String
            Get
                Return Me._SSN4
            End Get
            Set(ByVal value As String)
                Me._SSN4 = value
            End Set
        End Property

        Public Property SSN5 As String
            Get
                Return Me._SSN5
            End Get
            Set(ByVal value As String)
                Me._SSN5 = value
            End Set
        End Property

        Public Property SSN6 As String
            Get
                Return Me._SSN6
            End Get
            Set(ByVal value As String)
                Me._SSN6 = value
            End Set
        End Property

        Public Property SSN7 As String
            Get
                Return Me._SSN7
            End Get
            Set(ByVal value As String)
                Me._SSN7 = value
            End Set
        End Property

        Public Property SSN8 As String
            Get
                Return Me._SSN8
            End Get
            Set(ByVal value As String)
                Me._SSN8 = value
            End Set
        End Property

        Public Property SSN9 As String
            Get
                Return Me._SSN9
            End Get
            Set(ByVal value As String)
                Me._SSN9 = value
            End Set
        End Property

        Public Property SSN10 As String
            Get
                Return Me._SSN10
            End Get
            Set(ByVal value As String)
                Me._SSN10 = value
            End Set
        End Property

        Public Property SSN11 As String
            Get
                Return Me._SSN11
            End Get
            Set(ByVal value As String)
                Me._SSN11 = value
            End Set
        End Property

        Public Property SSN12 As String
            Get
                Return Me._SSN12
            End Get
            Set(ByVal value As String)
                Me._SSN12 = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Sends every toolbar button and menu item to one action, based on a case-sensitive substring
    ''' of the item's name. The order of the tests matters: the first match wins, and "Submit" is
    ''' tested before all others. Undo and Reset both clear the form. "ReportPreset" does not match
    ''' "Reset" because Contains compares case.
    ''' </summary>
    Private Sub CentralClickHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
tsbSubmitJob.Click, _
tsbReset.Click, _
tsbUndoChanges.Click, _
tsbPrintScreen.Click, _
tsbSaveReportPreset.Click, _
tsbRetrieveReportPreset.Click, _
tsmReset.Click, _
tsmUndoChanges.Click, _
tsmPrintScreen.Click, _
tsmSubmitJob.Click, _
tsmRetrieveReportPreset.Click, _
tsmSaveReportPreset.Click, _
tsmClose.Click, _
tsmRetainParameters.Click, _
tsmClearOnExit.Click, _
tsmViewJobScript.Click, _
tsmShowStatus.Click

        ' A sender that is not a ToolStripItem is ignored without any message.
        If sender Is Nothing Then Exit Sub
        Dim clickedItem As ToolStripItem = TryCast(sender, ToolStripItem)
        If clickedItem Is Nothing Then Exit Sub
        Dim clickedItemName As String = clickedItem.Name
        If clickedItemName.Contains("Submit") Then
            SubmitJob(sender, e)
        ElseIf clickedItemName.Contains("Status") Then
            TELTANORGlobal.ShowStatus("Client server activity")
        ElseIf clickedItemName.Contains("JobScript") Then
            ' Viewing the job script needs the response from a job that was already submitted.
            ' Without one, only a warning is shown.
            If CurrReportRequestResponse IsNot Nothing Then
                frmJobScriptViewer.DisplayJobScript(Me, CurrReportRequestResponse.JobNumber, CurrReportRequestResponse.JobScriptInfo)
            Else
                MsgBox("No jobs available to be evaluated", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "No job")
            End If
        ElseIf clickedItemName.Contains("Retain") Then
            ' Retain and ClearOnExit are never left checked together: checking either one unchecks
            ' the other. RetainPresets is then copied from the Retain check in both branches.
            tsmRetainParameters.Checked = Not tsmRetainParameters.Checked
            'lastly, if necessary, turn off ClearOnExit
            If tsmRetainParameters.Checked Then tsmClearOnExit.Checked = False
            CurrPresets.RetainPresets = tsmRetainParameters.Checked
        ElseIf clickedItemName.Contains("ClearOnExit") Then
            tsmClearOnExit.Checked = Not tsmClearOnExit.Checked
            'first, if necessary, turn off RetainParameters 
            If tsmClearOnExit.Checked Then tsmRetainParameters.Checked = False
            CurrPresets.RetainPresets = tsmRetainParameters.Checked
        ElseIf clickedItemName.Contains("SaveReportPreset") Then
            ' Clearing ClearOnExit first means the preset saved here is not wiped when FormClosing
            ' checks that item.
            tsmClearOnExit.Checked = False
            SavePresets()
        ElseIf clickedItemName.Contains("RetrieveReportPreset") Then
            LoadPresets()
        ElseIf clickedItemName.Contains("Print") Then
            modGlobal.PrintForm(Me)
        ElseIf clickedItemName.Contains("Undo") Then
            ClearForm()
        ElseIf clickedItemName.Contains("Reset") Then
            ClearForm()
        ElseIf clickedItemName.Contains("Close") Then
            CloseForm(Me)
        End If
    End Sub



    ''' <summary>
    ''' Copies each toolbar button's Enabled state to the menu item with the same name after "tsm".
    ''' For example, tsbSubmitJob maps to tsmSubmitJob.
    ''' </summary>
    Private Sub CentralEnabledChangedHandler(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
tsbSubmitJob.EnabledChanged, _
tsbReset.EnabledChanged, _
tsbUndoChanges.EnabledChanged, _
tsbPrintScreen.EnabledChanged, _
tsbSaveReportPreset.EnabledChanged, _
tsbRetrieveReportPreset.EnabledChanged


        If sender Is Nothing Then Exit Sub
        ' The implicit cast works only because every event wired here comes from a
        ' ToolStripButton.
        Dim tsb As ToolStripButton = sender
        ' Substring(3) removes the three-letter "tsb" prefix so that "tsm" can take its place.
        Dim tsmName As String = "tsm" & tsb.Name.Substring(3)
        Dim correspondingmenuItem As ToolStripMenuItem = Nothing
        ' Searches the drop-down list of every top-level menu. A lookup by a name that is not
        ' there gives Nothing, and that menu is skipped.
        For i As Integer = 0 To MenuStrip1.Items.Count - 1
            Try
                ' A top-level item that is not a ToolStripMenuItem makes the cast throw. The catch
                ' moves on to the next menu.
                correspondingmenuItem = CType(CType(MenuStrip1.Items(i), ToolStripMenuItem).DropDownItems(tsmName), ToolStripMenuItem)
            Catch ex As Exception
                Continue For
            End Try
            ' If the cast threw, Continue For skips this line. That keeps a value left over from
            ' an earlier menu from being set a second time.
            If correspondingmenuItem IsNot Nothing Then correspondingmenuItem.Enabled = tsb.Enabled
        Next

    End Sub


    ''' <summary>
    ''' Saving runs before clearing. While the two menu checks stay exclusive, at most one of these
    ''' calls happens on a close.
    ''' </summary>
    Private Sub frmWAR910_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If CurrPresets.RetainPresets Then SavePresets()
        If tsmClearOnExit.Checked Then ClearPresets()
    End Sub

    Private Sub frmWAR910_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Try
            ' Any key press on the form clears the status line. Errors raised by DisplayStatus are
            ' ignored.
            DisplayStatus(Nothing) 'clear error messages
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Filters keys for the first warrant box only; the other warrant boxes rely on the Validating
    ''' check. Alt or Ctrl combinations pass untouched, so pasted text is checked only when the box
    ''' is validated.
    ''' </summary>
    Private Sub qtbWarrant1_KeyDown(sender As Object, e As KeyEventArgs) Handles qtbWarrant1.KeyDown
        If e.Alt Or e.Control Then Exit Sub

        If e.Shift Then
            Select Case e.KeyCode
                ' With Shift held, only Tab, the End-to-Down block (End, Home and the arrow keys),
                ' Insert and Delete get through. Shifted digits, which type symbols, are blocked.
                Case Keys.Tab, Keys.End To Keys.Down, Keys.Insert, Keys.Delete
                    Exit Sub
                Case Else
                    e.SuppressKeyPress = True
            End Select
        Else
            Select Case e.KeyCode
                ' Without Shift, the keys allowed are Backspace, Tab, navigation keys, Delete, and
                ' the top-row and keypad digits. Every other key press is suppressed.
                Case Keys.Back, Keys.Tab, Keys.End To Keys.Down, Keys.Delete, Keys.D0 To Keys.D9, Keys.NumPad0 To Keys.NumPad9
                    Exit Sub
                Case Else
                    e.SuppressKeyPress = True
                    Exit Sub
            End Select
        End If


    End Sub


    Private Sub qtbWarrant1_TextChanged(sender As Object, e As EventArgs) Handles qtbWarrant1.TextChanged
    End Sub

    ''' <summary>
    ''' Shared by the twelve warrant boxes and both direct deposit range boxes, which is why the
    ''' range boxes also show the "Warrant number" message. Blank or whitespace-only input is
    ''' emptied and accepted.
    ''' </summary>
    Private Sub qtbWarrant1_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles _
qtbWarrant1.Validating, _
qtbWarrant2.Validating, _
qtbWarrant3.Validating, _
qtbWarrant4.Validating, _
qtbWarrant5.Validating, _
qtbWarrant6.Validating, _
qtbWarrant7.Validating, _
qtbWarrant8.Validating, _
qtbWarrant9.Validating, _
qtbWarrant10.Validating, _
qtbWarrant11.Validating, _
qtbWarrant12.Validating, _
qtbDDRangeFrom.Validating, _
qtbDDRangeTo.Validating

        ' TryCast gives Nothing for a control of any other type, and tb.Text would then throw.
        ' Every control wired here must be a TELTANORTextBox.
        Dim tb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        Dim txt As String = tb.Text
        ' Clears any earlier message before the new check, so a fixed field no longer shows the
        ' old error.
        DisplayStatus("")
        If txt.Trim = "" Then
            tb.Text = ""
            Exit Sub
        End If
        ' Only the digits 0 to 9 are accepted, with surrounding spaces allowed.
        If System.Text.RegularExpressions.Regex.IsMatch(txt.Trim, "^[0-9]+$") Then
            ' The length test counts the untrimmed text. "123" becomes an 8-character value filled
            ' with "0". A value already 8 or more characters long is left as typed, including any
            ' spaces, and ToString later trims and fits it.
            If txt.Length < 8 Then tb.Text = GetFixedLengthString(txt.Trim, 8, "0", False)
        Else
            DisplayStatus("Warrant number must be numeric")
            ' Cancelling keeps focus in the box until the input is numeric or blank.
            e.Cancel = True
        End If


    End Sub

    ''' <summary>
    ''' Blank input is emptied and accepted. Otherwise IsNumeric decides whether it passes, and the
    ''' length test counts the untrimmed text. A single digit such as "5" fails as incomplete, and
    ''' ToString later fits the value to 2 characters.
    ''' </summary>
    Private Sub qtbDDPrefix_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles qtbDDPrefix.Validating
        Dim tb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        Dim txt As String = tb.Text
        DisplayStatus("")
        If txt.Trim = "" Then
            tb.Text = ""
            Exit Sub
        End If
        If IsNumeric(txt) Then
            If txt.Length < 2 Then
                DisplayStatus("Direct deposit prefix incomplete")
                e.Cancel = True
                Exit Sub
            End If
        Else
            DisplayStatus("Direct deposit prefix must be numeric")
            e.Cancel = True
        End If
    End Sub

    Private Sub qtb_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        qtbReportTitle.GotFocus, _
        qtbDDPrefix.GotFocus, _
        qtbDDRangeFrom.GotFocus, _
        qtbDDRangeTo.GotFocus, _
        qtbSSN1.GotFocus, _
        qtbSSN2.GotFocus, _
        qtbSSN3.GotFocus, _
        qtbSSN4.GotFocus, _
        qtbSSN5.GotFocus, _
        qtbSSN6.GotFocus, _
        qtbSSN7.GotFocus, _
        qtbSSN8.GotFocus, _
        qtbSSN9.GotFocus, _
        qtbSSN10.GotFocus, _
        qtbSSN11.GotFocus, _
        qtbSSN12.GotFocus, _
        qtbWarrant1.GotFocus, _
        qtbWarrant2.GotFocus, _
        qtbWarrant3.GotFocus, _
        qtbWarrant4.GotFocus, _
        qtbWarrant5.GotFocus, _
        qtbWarrant6.GotFocus, _
        qtbWarrant7.GotFocus, _
        qtbWarrant8.GotFocus, _
        qtbWarrant9.GotFocus, _
        qtbWarrant10.GotFocus, _
        qtbWarrant11.GotFocus, _
        qtbWarrant12.GotFocus

        ' Selecting all on focus lets typing replace the whole entry. Every control wired here
        ' must be a TELTANORTextBox, or the With block fails on Nothing.
        With TryCast(sender, TELTANORTextBox)
            .SelectAll()
        End With
    End Sub

    ''' <summary>
    ''' Dashes are removed before the checks, so "123-45-6789" becomes 9 digits and is passed to
    ''' FormatSSN. With 8 digits the box reports it is incomplete; with 10 it reports too many. Both
    ''' cases cancel so focus stays.
    ''' </summary>
    Private Sub qtbSSN_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles _
        qtbSSN1.Validating, _
        qtbSSN2.Validating, _
        qtbSSN3.Validating, _
        qtbSSN4.Validating, _
        qtbSSN5.Validating, _
        qtbSSN6.Validating, _
        qtbSSN7.Validating, _
        qtbSSN8.Validating, _
        qtbSSN9.Validating, _
        qtbSSN10.Validating, _
        qtbSSN11.Validating, _
        qtbSSN12.Validating

        Dim tb As TELTANORTextBox = TryCast(sender, TELTANORTextBox)
        Dim txt As String = tb.Text
        DisplayStatus("")
        If txt.Trim = "" Then
            tb.Text = ""
            Exit Sub
        End If

        'txt should contain only numbers (or be empty)
        txt = Replace(txt, "-", "")
        ' Spaces are not removed before the length test, so surrounding spaces count toward the 9.
        If IsNumeric(txt) Then
            If txt.Length = 9 Then
                tb.Text = FormatSSN(txt)
            ElseIf txt.Length < 9 Then
                DisplayStatus("SSN is incomplete")
                e.Cancel = True
            ElseIf txt.Length > 9 Then
                DisplayStatus("SSN has too many digits")
                e.Cancel = True
            End If
        Else
            DisplayStatus("SSN is not numeric")
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Both option buttons use this handler, because choosing one raises CheckedChanged on both.
    ''' Only the boxes for the chosen mode can be edited and reached with Tab.
    ''' </summary>
    Private Sub optRange_CheckedChanged(sender As Object, e As EventArgs) Handles optPrefix.CheckedChanged, optRange.CheckedChanged
        qtbDDPrefix.Editable = optPrefix.Checked
        qtbDDPrefix.TabStop = optPrefix.Checked
        qtbDDRangeFrom.Editable = optRange.Checked
        qtbDDRangeFrom.TabStop = optRange.Checked
        qtbDDRangeTo.Editable = optRange.Checked
        qtbDDRangeTo.TabStop = optRange.Checked
    End Sub


    ''' <summary>
    ''' Runs only when the edited text parses as a date. It then compares the two pickers' on-screen
    ''' dates rather than the parsed text.
    ''' </summary>
    Private Sub DateEdStart_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DateEdStart.Validating, DateEdEnd.Validating
        Dim ed As MaskedTextBox = TryCast(sender, MaskedTextBox)
        Dim edDate As Date
        DisplayStatus("")
        If DateTime.TryParse(ed.Text, edDate) Then
            Dim cDate1 As Date
            Dim cDate2 As Date
            With qdtStartDate
            End With
            With qdtEndDate
            End With
            cDate1 = qdtStartDate.DateOnScreen
            cDate2 = qdtEndDate.DateOnScreen
            If isZeroDate(cDate1) OrElse isZeroDate(cDate2) Then Exit Sub ' we want to evaluate only real dates

            ' The message is only a warning: e.Cancel is not set, so focus can still leave with
            ' the end date before the start date.
            If cDate2 < cDate1 Then
                DisplayStatus("End date cannot be less than Start date")
            End If
            Select Case ed.Name
                Case "DateEdStart"
                Case "DateEdEnd"
                Case Else

            End Select
        End If
    End Sub

End Class
