' Lets a user find employees by SSN, external reference or last name within a district, shows the
' matches in a grid and hands one chosen employee back to the caller through the EmployeeSelected
' event. doSearch validates the active tab and builds a search spec; InvokeSearch sends it to
' Employee.Search, sorts the results by name and fills the grid through ShowSearchResults.
' Selecting a row runs ShowSelected and then DisplayEmployee, which uses the security settings to
' mask the SSN or external reference and records the employee in the recently viewed combo. That
' combo is rebuilt from a RecentlyViewedEmployeesManager, which is restored from a serialized
' string during Load. ActiveOnly and CurrDistrict may be set before the form loads, and Load
' applies them after the district list and security settings are read.
Imports TELTANORSystem.TELTANORNetBase

Public Class frmEmpSearch

    ''' <summary>
    ''' Tab page indexes of tabSearch. doSearch, ValidateSearchSpec and InvokeSearch all branch on
    ''' them, so they must match the order of the tabs in the designer.
    ''' </summary>
    Private Const TAB_SSN As Integer = 0
    Private Const TAB_EXTREF As Integer = 1
    Private Const TAB_NAME As Integer = 2
    ''' <summary>
    ''' Creates the manager on first use, so callers never get Nothing even when the form has not
    ''' loaded yet.
    ''' </summary>
    Friend ReadOnly Property RecentlyViewedEmployeesListMgr() As RecentlyViewedEmployeesManager
        Get
            If _myRecentlyViewedEmployeesMgr Is Nothing Then _myRecentlyViewedEmployeesMgr = New RecentlyViewedEmployeesManager()
            Return _myRecentlyViewedEmployeesMgr
        End Get
    End Property
    Private WithEvents _myRecentlyViewedEmployeesMgr As RecentlyViewedEmployeesManager
    ''' <summary>
    ''' Set to True while Employee.Search runs. doSearch returns at once while it is set, so a click
    ''' or Enter handled during Application.DoEvents can't start a second search.
    ''' </summary>
    Private _IsProcessing As Boolean
    ''' <summary>
    ''' Raised around programmatic and double-click row displays;
    ''' UpdateRecentlyViewedEmployeesManager reads it to decide when to clear the combo-ignore flag.
    ''' </summary>
    Private _invokedByGridDoubleClick As Boolean
    ''' <summary>
    ''' When True, DisplayEmployee skips updating the recently viewed combo once and then resets the
    ''' flag itself.
    ''' </summary>
    Private _invokedByDropdownSelection As Boolean
    Private _Employees As Employee.EMP_DATA() = Nothing
    ''' <summary>
    ''' Starts as an empty structure, so an SSN of Nothing means no employee is selected;
    ''' tsmReturn_Click and UpdateRecentlyViewedEmployeesManager rely on this.
    ''' </summary>
    Private _SelectedEmployee As Employee.EMP_DATA = New Employee.EMP_DATA
    Private _IsSearching As Boolean = False
    Private _FocusOnTxtName As Boolean
    Private _SSManager As TELTANORStatusStripManager
    Private tspStatus As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' Raised while the recently viewed combo is being filled or reselected by code rather than by
    ''' the user.
    ''' </summary>
    Private _ignoreRecentlyViewedEmployeeComboSelection As Boolean
    ''' <summary>
    ''' Set to 0 after results are shown and to -1 when a search finds nothing.
    ''' </summary>
    Private _GridIndex As Integer = 0
    ''' <summary>
    ''' The single character at position 11 of the GETEMX security setting. It chooses the grid's
    ''' column 4 header and how EnforceUserSecForGrid masks each row; it stays Nothing when the
    ''' setting is absent, which gives the full-SSN default.
    ''' </summary>
    Private _GETEMXByte11 As String = Nothing
    Private _DisplayedEmployees As Dictionary(Of String, Employee)
    ''' <summary>
    ''' One-shot flag that ShowSearchResults sets when more than one row was returned; the next
    ''' GoToRow consumes it and skips showing that row.
    ''' </summary>
    Private _donotProcessLoadOfMultipleDataforms As Boolean
    Private _EmployeeList As Employee.EMPLOYEE_LIST()
    Private _mySLO As SerializedObjectSaver
    ''' <summary>
    ''' Holds a district set before Load, when cboDistricts is still empty; frmEmpSearch_Load
    ''' selects it afterwards.
    ''' </summary>
    Private _CurrDistrict As String
    Private _ActiveOnly As Boolean

#Region " EVENTS "
    ''' <summary>
    ''' Raised only from tsmReturn_Click, with the selected employee's data, just before the form
    ''' closes.
    ''' </summary>
    Friend Event EmployeeSelected(ByVal SelectedEmployee As Employee.EMP_DATA)
#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Shared by all three search boxes. Swallowing the Enter character here means the search
    ''' starts only from the KeyDown handlers below.
    ''' </summary>
    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtName.KeyPress, txtExtRef.KeyPress, mskSSN.KeyPress
        If e.KeyChar = Chr(13) Then 'A value of 13 for the KeyValue property indicates that ENTER was pressed
            e.Handled = True 'Don't process the Enter key at this event handler - handled at KeyDown
        End If
    End Sub
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtName.KeyDown
        ' Clears any validation marker left by ValidateSearchSpec as soon as the user types again.
        ErrorProvider1.Clear()
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress also stops the matching KeyPress from reaching the text box.
            e.SuppressKeyPress = True
            e.Handled = True
            Me.doSearch()
        End If
    End Sub
    Private Sub txtName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Leave
        _FocusOnTxtName = False
    End Sub
    Private Sub txtName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Enter
        _FocusOnTxtName = True
    End Sub
    ''' <summary>
    ''' Sets the flags for the length of the call so that code run during HandleGridRowDoubleClick
    ''' can tell a grid double-click from a dropdown selection.
    ''' </summary>
    Private Sub grdResults_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdResults.MouseDoubleClick
        _invokedByGridDoubleClick = True
        _invokedByDropdownSelection = False
        HandleGridRowDoubleClick(sender, e)
        _invokedByGridDoubleClick = False
    End Sub
    Private Sub txtExtRef_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtExtRef.GotFocus
        '03/24/2011(start)
        'Added the try catch logic to take care of any exceptions
        Try
            ' Selecting all the text on focus lets a new reference number replace the old one as
            ' it is typed. Any exception is ignored.
            txtExtRef.SelectAll()
        Catch ex As Exception
        End Try
        '03/24/2011(end)
    End Sub
    Private Sub txtExtRef_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtExtRef.KeyDown
        ErrorProvider1.Clear()
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.doSearch()
        End If
    End Sub
    Private Sub mskSSN_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles mskSSN.KeyDown
        ErrorProvider1.Clear()
        ' Unlike the other two boxes, the key press is not marked handled here; only the shared
        ' KeyPress handler stops the Enter character.
        If e.KeyCode = Keys.Enter Then Me.doSearch()
    End Sub
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click, tsbExit.Click
        Me.Close()
    End Sub
    Private Sub mnuShowStatus_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmShowStatus.Click
        TELTANORGlobal.ShowStatus()
    End Sub
    ''' <summary>
    ''' Each of the three search-mode handlers switches tab, clears that tab's box and focuses it,
    ''' so the next search starts from an empty field.
    ''' </summary>
    Private Sub tsmSSN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmSearchBySSN.Click, tsmSSN.Click
        tabSearch.SelectTab(TAB_SSN)
        mskSSN.Clear()
        mskSSN.Focus()
        mskSSN.SelectAll()
    End Sub
    Private Sub tsmExtRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmSearchByExternalRef.Click, tsmExtRef.Click
        tabSearch.SelectTab(TAB_EXTREF)
        txtExtRef.Clear()
        txtExtRef.Focus()
        txtExtRef.SelectAll()
    End Sub
    Private Sub tsmName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmSearchByName.Click, tsmName.Click
        tabSearch.SelectTab(TAB_NAME)
        txtName.Clear()
        txtName.Focus()
        txtName.SelectAll()
    End Sub
    Private Sub tsmSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSearch.Click, tsbSearch.Click
        doSearch()
    End Sub
    Private Sub tsmReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmReturn.Click, tsbReturn.Click
        ' An SSN of Nothing is the no-selection state left by ShowSelected or the initial field
        ' value, so the form stays open and shows a status message instead.
        If _SelectedEmployee.SSN Is Nothing Then
            DisplayStatus("Please select an employee first")
            Exit Sub
        End If
        ' Subscribers get the structure before the form closes, so they can read it while the form
        ' still exists.
        RaiseEvent EmployeeSelected(_SelectedEmployee)
        Me.Close()
    End Sub
    Private Sub tsmAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAbout.Click
        EntryPoint.ShowAbout()
    End Sub
    Private Sub tsmFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmFirst.Click, tsbFirst.Click
        If grdResults.RowCount = 0 Then Exit Sub
        Me.GoToRow(0)
    End Sub
    Private Sub tsmPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmPrevious.Click, tsbPrevious.Click
        If grdResults.RowCount = 0 Then Exit Sub
        ' Previous is clamped at the first row; when there is no current row it also goes to row
        ' 0.
        If grdResults.CurrentRow Is Nothing OrElse grdResults.CurrentRow.Index = 0 Then
            Me.GoToRow(0)
            Exit Sub
        End If
        Me.GoToRow(grdResults.CurrentRow.Index - 1)
    End Sub
    Private Sub tsmNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmNext.Click, tsbNext.Click
        If grdResults.RowCount = 0 Then Exit Sub
        ' With no current row this first moves to row 0, so the following lines then compare
        ' against that row's index.
        If grdResults.CurrentRow Is Nothing Then Me.GoToRow(0)
        ' Next is clamped at the last row instead of wrapping around.
        If grdResults.CurrentRow.Index = grdResults.RowCount - 1 Then
            Me.GoToRow(grdResults.RowCount - 1)
            Exit Sub
        End If
        Me.GoToRow(grdResults.CurrentRow.Index + 1)
    End Sub
    Private Sub tsmLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmLast.Click, tsbLast.Click
        If grdResults.RowCount = 0 Then Exit Sub
        Me.GoToRow(grdResults.RowCount - 1)
    End Sub
    Private Sub tsmGridOutput_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmGridOutput.Click, tsbGridOutput.Click
        grdResults.OutputGrid()
    End Sub
    Private Sub tsmPrintScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintScreen.Click, tsbPrintScreen.Click
        modGlobal.PrintForm(Me)
    End Sub
    Private Sub tsmSelectHighlighted_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmSelectHighlighted.Click, tsbSelect.Click
        ' Shows whichever grid row is current, just as a double-click would, but without setting
        ' the double-click flag.
        ShowSelected(Nothing, Nothing)
    End Sub

#End Region
#Region "Functions/Subs"
    ''' <summary>
    ''' Single route by which a grid row gets displayed; both the mouse double-click and GoToRow
    ''' call it.
    ''' </summary>
    Private Sub HandleGridRowDoubleClick(ByVal sender As Object, ByVal e As EventArgs)

        ShowSelected(sender, e)

    End Sub
    ''' <summary>
    ''' Reads the employee structure that ShowSearchResults stored in the current row's Tag. If
    ''' there is no current row or the cast fails, the exception is swallowed, SSN stays Nothing and
    ''' the selection is reset to an empty structure, so nothing is displayed and Return is refused.
    ''' </summary>
    Private Sub ShowSelected(sender As Object, e As EventArgs)
        Dim SSN As String = Nothing

        '04/12/2011(start)
        'Modified the logic here to take care of getting the appropriate SSN and return the instance 
        'of the SelectedEmployee
        Try
            _SelectedEmployee = CType(grdResults.CurrentRow.Tag, Employee.EMP_DATA)
            SSN = SelectedEmployee.SSN
        Catch ex As Exception
        End Try
        '04/12/2011(end)

        If SSN Is Nothing Then
            _SelectedEmployee = New Employee.EMP_DATA
            Exit Sub
        End If
        Me.DisplayEmployee(SelectedEmployee)
    End Sub
    ''' <summary>
    ''' Entry point for every search trigger (Enter key, menu and toolbar). ValidateSearchSpec runs
    ''' first and marks any empty field or missing district with ErrorProvider1. The branch then
    ''' picks the active tab, shows progress and calls InvokeSearch with that tab's constant.
    ''' </summary>
    Private Sub doSearch()
        If _IsSearching Then Exit Sub
        If Not ValidateSearchSpec() Then Exit Sub
        If tabSearch.SelectedIndex = TAB_SSN Then
            ' Excluding prompts and literals makes Text hold only the typed characters, so a mask
            ' the user never typed in reads as an empty string.
            mskSSN.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
            If mskSSN.Text = Nothing Then
                MsgBox("Please enter a search string", MsgBoxStyle.Critical, Nothing)
                Try
                    ' Progress may not be open at this point, so any failure to close it is
                    ' ignored.
                    TELTANORGlobal.CloseProgress()
                Catch ex As Exception
                End Try

                mskSSN.Clear()
                mskSSN.Focus()
                mskSSN.SelectAll()
                Exit Sub
            End If
            ' Lets pending UI messages run so the status text and progress window paint before the
            ' search blocks the thread.
            Application.DoEvents()
            DisplayStatus("Invoking search by SSN")
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Invoking search by SSN", 26, True, False, 0)
            InvokeSearch(TAB_SSN)
        ElseIf tabSearch.SelectedIndex = TAB_NAME Then
            If txtName.Text = Nothing Then
                MsgBox("Please enter a search string", MsgBoxStyle.Critical, Nothing)
                Try
                    TELTANORGlobal.CloseProgress()
                Catch ex As Exception
                End Try

                txtName.Clear()
                txtName.Focus()
                txtName.SelectAll()
                Exit Sub
            End If
            Application.DoEvents()
            DisplayStatus("Invoking search by Last Name")
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Invoking search by Last Name", 26, True, False, 0)
            InvokeSearch(TAB_NAME)
        Else
            If txtExtRef.Text = Nothing Then
                MsgBox("Please enter a search string", MsgBoxStyle.Critical, Nothing)
                Try
                    TELTANORGlobal.CloseProgress()
                Catch ex As Exception

                End Try
                txtExtRef.Clear()
                txtExtRef.Focus()
                txtExtRef.SelectAll()
                Exit Sub
            End If
            Application.DoEvents()
            DisplayStatus("Invoking search by External Reference Number")
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Invoking search by External Reference #", 26, True, False, 0)
            InvokeSearch(TAB_EXTREF)
        End If
    End Sub
    ''' <summary>
    ''' Whatever row or recently viewed item was selected last; its SSN is Nothing when nothing
    ''' valid is selected.
    ''' </summary>
    Friend ReadOnly Property SelectedEmployee As Employee.EMP_DATA
        Get
            Return _SelectedEmployee
        End Get
    End Property
    ''' <summary>
    ''' Fills the caption labels with the masked identifiers and keeps the recently viewed combo in
    ''' step with the employee shown. EnforceUserSecForDisplayPanel sets each label's Tag to its
    ''' caption prefix, so it must run before the Tag values are read below; a Nothing result means
    ''' the security lookup failed and both captions are blanked.
    ''' </summary>
    Friend Sub DisplayEmployee(ByVal E As Employee.EMP_DATA)
        Dim sb As New System.Text.StringBuilder
        Try
            sb.Append(Trim(E.LName))
            sb.Append(",")
            sb.Append(Space(1))
            sb.Append(Trim(E.FName))
            If Trim(E.MName) IsNot Nothing Then
                sb.Append(Space(1))
                sb.Append(Trim(E.MName))
            End If
            '04/06/2011(start)
            'Modified the flow here to use the logic from the EnforceUserSecForDisplayPanel routine
            Dim res() As String = EnforceUserSecForDisplayPanel(E)
            If res Is Nothing Then
                Me.lblSSNCaption.Text = ""
                Me.lblExtRefCaption.Text = ""
            Else
                ' Yields the Tag prefix, one space and the value, for example "SSN :" and
                ' "***-**-6789" give "SSN : ***-**-6789". The second label is written only when
                ' the security case made it visible.
                Me.lblSSNCaption.Text = CType(Me.lblSSNCaption.Tag, String) & Space(1) & res(0)
                If Me.lblExtRefCaption.Visible Then Me.lblExtRefCaption.Text = CType(Me.lblExtRefCaption.Tag, String) & Space(1) & res(1)
            End If

            '04/06/2011(end)

            Try
                ' A change that came from picking an item in the dropdown does not re-add or
                ' reorder that same employee, unless the blank first item (index 0) or no item is
                ' selected. Otherwise the flag is cleared, so it affects only this one display.
                If Not _invokedByDropdownSelection Or cmbRecentlyViewed1.SelectedIndex <= 0 Then
                    Dim emp As Employee = Employee.FromStructure(E)
                    ' An employee the manager already holds is only reselected, which can refresh
                    ' their displayed name; a new one is inserted near the top.
                    If (Me.RecentlyViewedEmployeesListMgr Is Nothing OrElse Not Me.RecentlyViewedEmployeesListMgr.RecentlyViewedEmployees.Contains(emp)) Then
                        AddInRecentlyViewedCombo(emp)
                    Else
                        SelectInRecentlyViewedCombo(emp)
                    End If
                Else
                    _invokedByDropdownSelection = False
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
            TELTANORExceptionManager.LogException(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Looks only at items whose tag is exactly of type Employee and matches on SSN, so the blank
    ''' item, the separator and the EMPLOYEE_LIST entries are never matched. When SelectIfFound is
    ''' True, the first match also becomes the selected item.
    ''' </summary>
    Private Function IsEmpInCombo(theEmployee As Employee, ByVal SelectIfFound As Boolean) As Boolean
        For Each li As TELTANORSystem.GUI.Controls.SharedClasses.TELTANORListItem In cmbRecentlyViewed1.Items
            Dim RVEmp As Employee
            If li.ListItemTag.GetType().Equals(GetType(Employee)) Then
                RVEmp = CType(li.ListItemTag, Employee)
                If RVEmp IsNot Nothing AndAlso (RVEmp.SSN = theEmployee.SSN) Then
                    If SelectIfFound Then cmbRecentlyViewed1.SelectedItem = li
                    Return True
                End If
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' This method will be used to add the employee information at the index 1 in the Recently Viewed Employee dropdown list.
    ''' </summary>
    ''' <param name="theEmployee"></param>
    ''' <remarks></remarks>
    Private Sub AddInRecentlyViewedCombo(ByVal theEmployee As Employee)
        ' The ignore flag is raised before any item is inserted or selected, because changing
        ' SelectedIndex raises the combo's change event.
        _ignoreRecentlyViewedEmployeeComboSelection = True

        If Not (IsEmpInCombo(theEmployee, True)) Then
            With cmbRecentlyViewed1
                ' Index 0 is always the blank item, so a new employee goes in at index 1 and the
                ' most recent one is listed first. An empty combo gets the blank item added first,
                ' and a combo holding only the blank item gets a plain append.
                If .Items.Count = 0 Then
                    .AddItem(String.Empty, String.Empty)
                    .AddItem(Employee.getDisplayedName(theEmployee), theEmployee)
                    .SelectedIndex = 1
                ElseIf .Items.Count = 1 Then
                    .AddItem(Employee.getDisplayedName(theEmployee), theEmployee)
                    .SelectedIndex = 1
                Else
                    'handle the case when the combo is not empty
                    .Items.Insert(1, New TELTANORSystem.GUI.Controls.SharedClasses.TELTANORListItem _
                                      (Employee.getDisplayedName(theEmployee), theEmployee))
                    .SelectedIndex = 1
                End If
            End With
            ' Items added to the combo are also queued in the manager, so they are included when
            ' the list is rebuilt from the manager's sub-queue.
            If Me.RecentlyViewedEmployeesListMgr IsNot Nothing Then Me.RecentlyViewedEmployeesListMgr.EnqueueEmployee(theEmployee)
            _ignoreRecentlyViewedEmployeeComboSelection = False
        End If
    End Sub
    ''' <summary>
    ''' Finds the combo item holding an equal Employee (using Employee's = operator) and replaces it
    ''' with a new item for the passed employee, labelled by getListName so another district's
    ''' number is shown. If the stored display name differs, the stored object's name fields are
    ''' updated and the manager is told through ChangeEmployeeName before the item is selected.
    ''' </summary>
    Friend Sub SelectInRecentlyViewedCombo(ByVal theEmployee As Employee)
        If theEmployee Is Nothing Then Exit Sub
        _ignoreRecentlyViewedEmployeeComboSelection = True
        ' An empty combo has nothing to select, so the ignore flag is lowered again before
        ' returning.
        If cmbRecentlyViewed1.Items.Count <= 0 Then
            _ignoreRecentlyViewedEmployeeComboSelection = False
            Exit Sub
        End If
        Dim listItemEmp As Object = Nothing
        For ind = 0 To cmbRecentlyViewed1.Items.Count - 1
            Dim li As TELTANORSystem.GUI.Controls.SharedClasses.TELTANORListItem
            li = TryCast(cmbRecentlyViewed1.Items(ind), TELTANORSystem.GUI.Controls.SharedClasses.TELTANORListItem)
            If (li Is Nothing) Then Continue For
            listItemEmp = li.ListItemTag
            ' The GetType check keeps the blank item's String tag and EMPLOYEE_LIST tags out of
            ' the Employee comparison.
            If listItemEmp IsNot Nothing AndAlso listItemEmp.GetType() Is GetType(Employee) Then
                Dim t As Employee = CType(listItemEmp, Employee)
                If t = theEmployee Then
                    If Employee.getDisplayedName(theEmployee) = Employee.getDisplayedName(t) Then
                        li = New TELTANORSystem.GUI.Controls.SharedClasses.TELTANORListItem(getListName(theEmployee), theEmployee)
                        cmbRecentlyViewed1.Items(ind) = li
                        cmbRecentlyViewed1.Refresh()
                        cmbRecentlyViewed1.SelectedIndex = ind
                        Exit For
                    Else
                        t.FirstName = theEmployee.FirstName
                        t.MiddleName = theEmployee.MiddleName
                        t.LastName = theEmployee.LastName
                        li = New TELTANORSystem.GUI.Controls.SharedClasses.TELTANORListItem(getListName(theEmployee), theEmployee)
                        cmbRecentlyViewed1.Items(ind) = li
                        cmbRecentlyViewed1.Refresh()
                        Me.RecentlyViewedEmployeesListMgr.ChangeEmployeeName(theEmployee)
                        cmbRecentlyViewed1.SelectedIndex = ind
                        Exit For
                    End If
                End If
            End If
        Next
        _ignoreRecentlyViewedEmployeeComboSelection = False
    End Sub
    ''' <summary>
    ''' Does nothing until a status strip manager has been assigned; failures to set the message are
    ''' ignored.
    ''' </summary>
    Protected Friend Sub DisplayStatus(ByVal message As String)
        Try
            If _SSManager Is Nothing Then Exit Sub
            _SSManager.setStatusMessage(message)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Setting this to True forces chkTerminated off and disables it, so every search spec then
    ''' asks for active employees only. PreCheckTermFlag also checks it, so setting it before Load
    ''' keeps the load step from re-checking the box.
    ''' </summary>
    Protected Friend Property ActiveOnly As Boolean
        Get
            Return _ActiveOnly
        End Get
        Set(ByVal value As Boolean)
            _ActiveOnly = value
            If value Then
                Me.chkTerminated.Checked = False
                Me.chkTerminated.Enabled = False
            Else
                Me.chkTerminated.Enabled = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the combo's current text, not the stored field. The setter stores the
    ''' value and selects a matching item only when the combo has more than one item, that is after
    ''' LoadDistrictDropdown has filled it; before that, frmEmpSearch_Load applies the stored value.
    ''' </summary>
    Protected Friend Property CurrDistrict() As String
        Get
            Return Me.cboDistricts.Text
        End Get
        Set(ByVal value As String)
            _CurrDistrict = value
            If Me.cboDistricts.Items.Count > 1 Then
                Dim tempIndex As Integer = GetQSSComboIndex(Me.cboDistricts, value)
                If (tempIndex >= 0) Then Me.cboDistricts.SelectedIndex = tempIndex
            End If
        End Set
    End Property
    ''' <summary>
    ''' Checks only the box on the active tab, then requires a non-blank district; the first failure
    ''' sets an ErrorProvider1 marker on that control and returns False. On success all markers are
    ''' cleared.
    ''' </summary>
    Private Function ValidateSearchSpec() As Boolean
        If tabSearch.SelectedIndex = TAB_EXTREF Then
            Dim errmsg As String = Nothing
            If Trim(txtExtRef.Text) = Nothing Then
                errmsg = "Please type an External reference number to search"
                ErrorProvider1.SetError(txtExtRef, errmsg)
                Return False
            End If
        ElseIf tabSearch.SelectedIndex = TAB_NAME Then
            If Trim(txtName.Text) = Nothing Then
                Dim errmsg As String = Nothing
                errmsg = "Please type a name to search"
                ErrorProvider1.SetError(txtName, errmsg)
                Return False
            End If
        ElseIf tabSearch.SelectedIndex = TAB_SSN Then
            Dim errmsg As String = Nothing
            mskSSN.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
            If Trim(mskSSN.Text) = Nothing Then
                errmsg = "Please type a SSN to search"
                ErrorProvider1.SetError(mskSSN, errmsg)
                Return False
            End If
        End If
        If Trim(cboDistricts.Text) = Nothing Then
            Dim errmsg As String = Nothing
            errmsg = "Please select a district from the dropdown list"
            ErrorProvider1.SetError(cboDistricts, errmsg)
            Return False
        End If
        ErrorProvider1.Clear()
        Return True
    End Function
    ''' <summary>
    ''' Runs a search from a spec built by the caller instead of from the form's fields. It sorts
    ''' and displays the results exactly as the private overload does; only Nothing from
    ''' Employee.Search counts as no match.
    ''' </summary>
    Friend Sub InvokeSearch(ByVal theCaller As Object, ByVal theSearchSpec As Employee.EMPLOYEE_SEARCH_SPEC)
        _IsSearching = True
        _Employees = Employee.Search(EntryPoint._HRSocketProxy, theSearchSpec)
        _IsSearching = False
        Try
            ' The old rows are cleared even when the new search finds nothing, so stale results
            ' never stay next to the "no employees" message.
            grdResults.Rows.Clear()
        Catch ex As Exception

        End Try
        If _Employees IsNot Nothing Then

            Application.DoEvents()
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received records. Preparing to display..", 86, True, False, 0)
            EntryPoint._mainForm.DisplayStatus("Preparing SearchResults Panel..")
            Array.Sort(_Employees, New Employee.EmployeeSorterByName())
            ShowSearchResults(_Employees)
            ' Marking the first row selected before ShowSelected lets the first result of a new
            ' search be displayed at once.
            grdResults(0, 0).OwningRow.Selected = True
            Me.ShowSelected(Nothing, New EventArgs)
            tsbSelect.Enabled = True
            tsmSelectHighlighted.Enabled = True
        Else
            Try
                TELTANORGlobal.CloseProgress()
            Catch ex As Exception
            End Try

            MsgBox("No employees matching the specification were found", MsgBoxStyle.Exclamation, Nothing)
            _GridIndex = -1
            EntryPoint._mainForm.DisplayStatus("No records found")
            tsbSelect.Enabled = False
            tsmSelectHighlighted.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a search spec from the form for the given tab. All three branches use the selected
    ''' district, the user's fiscal year, employee coverage and a simple search, and ask for both
    ''' active and terminated employees only when chkTerminated is checked.
    ''' </summary>
    Private Sub InvokeSearch(ByVal TabIndex As Integer)
        Dim SearchSpec As New Employee.EMPLOYEE_SEARCH_SPEC
        If TabIndex = TAB_SSN Then
            SearchSpec.District = cboDistricts.SelectedItem.ToString
            SearchSpec.FiscalYear = TELTANORClass.UserYear
            SearchSpec.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchBySSN
            SearchSpec.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            SearchSpec.SearchType = Employee.EMP_SEARCH_TYPE.Simple
            SearchSpec.TermFlag = IIf(chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly)
            ' PadSSN turns a partly entered SSN into a nine-character pattern; see that function
            ' for a worked example.
            SearchSpec.Value = PadSSN(mskSSN.Text)
        ElseIf TabIndex = TAB_EXTREF Then
            SearchSpec.District = cboDistricts.SelectedItem.ToString
            SearchSpec.FiscalYear = TELTANORClass.UserYear
            SearchSpec.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference
            SearchSpec.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            SearchSpec.SearchType = Employee.EMP_SEARCH_TYPE.Simple
            SearchSpec.TermFlag = IIf(chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly)
            Dim _extRef As String = Trim(txtExtRef.Text)
            ' PadLeft(6) only matters for blank input, which then reaches the search as six spaces
            ' because padExtRef leaves blank text unchanged. Any other value is trimmed again
            ' inside padExtRef before the fixed-length step, and the result is written back into
            ' the box so the user sees the value that was searched.
            SearchSpec.Value = padExtRef(_extRef.PadLeft(6))
            txtExtRef.Text = SearchSpec.Value
        Else
            SearchSpec.District = cboDistricts.SelectedItem.ToString
            SearchSpec.FiscalYear = TELTANORClass.UserYear
            SearchSpec.SearchCategory = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
            SearchSpec.SearchCoverage = Employee.EMP_SEARCH_COVERAGE.Employees
            SearchSpec.SearchType = Employee.EMP_SEARCH_TYPE.Simple
            SearchSpec.TermFlag = IIf(chkTerminated.Checked, Employee.EMP_TERM_FLAG.Both, Employee.EMP_TERM_FLAG.ActiveOnly)
            ' Last names are padded to 40 characters; for example "SMITH" becomes "SMITH" followed
            ' by 35 spaces. Longer input is not cut.
            SearchSpec.Value = txtName.Text.PadRight(40)
        End If
        _IsSearching = True
        _Employees = Employee.Search(EntryPoint._HRSocketProxy, SearchSpec)
        If _Employees IsNot Nothing Then
            ' Sorted with EmployeeSorterByName before display, so grid row order and
            ' First/Next/Last navigation follow that ordering.
            Array.Sort(_Employees, New Employee.EmployeeSorterByName())
        End If
        _IsSearching = False
        Try
            grdResults.Rows.Clear()
        Catch ex As Exception
        End Try

        If _Employees IsNot Nothing Then
            Application.DoEvents()
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received records. Preparing to display..", 86, True, False, 0)
            EntryPoint._mainForm.DisplayStatus("Preparing SearchResults Panel..")
            ShowSearchResults(_Employees)
            grdResults(0, 0).OwningRow.Selected = True
            Me.ShowSelected(Nothing, New EventArgs)
            tsbSelect.Enabled = True
            tsmSelectHighlighted.Enabled = True
        Else
            Try
                TELTANORGlobal.CloseProgress()
            Catch ex As Exception
            End Try

            MsgBox("No employees matching the specification were found", MsgBoxStyle.Exclamation, Nothing)
            _GridIndex = -1
            EntryPoint._mainForm.DisplayStatus("No records found")
            tsbSelect.Enabled = False
            tsmSelectHighlighted.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Returns a two-element array: element 0 is the value for lblSSNCaption and element 1 the
    ''' value for lblExtRefCaption, which is filled only in cases "1" and "2". It also sets each
    ''' label's Text, Tag and visibility. It returns Nothing if reading GUIEMPID or EMPMASK throws,
    ''' or if any formatting step throws, for example an SSN shorter than the template.
    ''' </summary>
    Private Function EnforceUserSecForDisplayPanel(ByVal e As Employee.EMP_DATA) As String()
        Dim res(1) As String
        ' Pad width for external reference numbers. It stays 1 unless the eleventh character of
        ' GUIEMPID is a digit; with "6" there, an ExtRef of "42" is shown as "000042".
        Dim length As Integer = 1
        'Figure out what kind of access this client has
        Dim bytes As String = Nothing

        Try
            bytes = EntryPoint._SecuritySettings.Item("GUIEMPID")
        Catch ex As Exception
            Return Nothing
        End Try
        Try
            If Not String.IsNullOrEmpty(Trim(bytes)) AndAlso Not String.IsNullOrEmpty(Trim(bytes)) Then
                If bytes.Length > 10 AndAlso IsNumeric(bytes.Substring(10, 1)) Then
                    length = CInt(bytes.Substring(10, 1))
                End If
                ' When the first ten characters are all spaces, the full SSN is shown and the
                ' first-character cases below are skipped.
                If Mid(bytes, 1, 10) = Space(10) Then
                    lblExtRefCaption.Visible = False
                    Me.lblSSNCaption.Text = "SSN :"
                    Me.lblSSNCaption.Tag = "SSN :"
                    res(0) = FormatSSN(e.SSN)
                    Return res
                End If
                ' Only the first character of GUIEMPID picks the display rule. Any character not
                ' listed falls to Case Else, which shows nine asterisks through FormatSSN.
                Select Case CStr(bytes.Chars(0))
                    Case "#"
                        lblExtRefCaption.Visible = False
                        ' A missing or non-numeric ExtRef is treated as 0, so CInt below can't
                        ' fail and an employee with no reference falls back to the SSN caption.
                        If e.ExtRef Is Nothing Then
                            e.ExtRef = "0"
                        ElseIf Not IsNumeric(e.ExtRef) Then
                            e.ExtRef = "0"
                        End If
                        If CInt(e.ExtRef) <> 0 Then
                            Me.lblSSNCaption.Text = "Ext Ref# :"
                            Me.lblSSNCaption.Tag = "Ext Ref# :"
                            res(0) = e.ExtRef.PadLeft(length, "0"c)
                        Else
                            Me.lblSSNCaption.Text = "SSN :"
                            Me.lblSSNCaption.Tag = "SSN :"
                            res(0) = FormatSSN(New String("*"c, 9))
                        End If
                    Case "*"
                        lblExtRefCaption.Visible = False
                        Me.lblSSNCaption.Text = "SSN :"
                        Me.lblSSNCaption.Tag = "SSN :"
                        res(0) = FormatSSN(New String("*"c, 9))
                    Case "%"
                        lblExtRefCaption.Visible = False
                        Me.lblSSNCaption.Text = "SSN :"
                        Me.lblSSNCaption.Tag = "SSN :"
                        ' Keeps SSN characters 6 to 9, so "123456789" is shown as "***-**-6789".
                        res(0) = "***-**-" & Mid(e.SSN, 6, 4)
                    Case "S"
                        lblExtRefCaption.Visible = False
                        Me.lblSSNCaption.Text = "SSN :"
                        Me.lblSSNCaption.Tag = "SSN :"
                        ' Characters 2 to 10 of GUIEMPID form a nine-character template. Each "@"
                        ' is replaced by the SSN character at the same position and every other
                        ' character is copied as is; for example the template "*****@@@@" with SSN
                        ' "123456789" gives "*****6789" before FormatSSN.
                        Dim tempstr As String = Mid(bytes, 2, 9)
                        Dim sb As New System.Text.StringBuilder()
                        For i As Integer = 1 To tempstr.Length
                            If Mid(tempstr, i, 1) = "@" Then
                                sb.Append(e.SSN.Chars(i - 1))
                            Else
                                sb.Append(tempstr.Chars(i - 1))
                            End If
                        Next
                        res(0) = FormatSSN(sb.ToString())
                    ' Shows a non-zero ExtRef padded to the length set above; only when it is zero
                    ' does it fall back to the template masking used by case "S".
                    Case "E"
                        lblExtRefCaption.Visible = False
                        If e.ExtRef Is Nothing Then
                            e.ExtRef = "0"
                        ElseIf Not IsNumeric(e.ExtRef) Then
                            e.ExtRef = "0"
                        End If
                        If CInt(e.ExtRef) <> 0 Then
                            Me.lblSSNCaption.Text = "Ext Ref# :"
                            Me.lblSSNCaption.Tag = "Ext Ref# :"
                            res(0) = e.ExtRef.PadLeft(length, "0"c)
                        Else
                            Me.lblSSNCaption.Text = "SSN :"
                            Me.lblSSNCaption.Tag = "SSN :"
                            Dim tempstr As String = Mid(bytes, 2, 9)
                            Dim sb As New System.Text.StringBuilder()
                            For i As Integer = 1 To tempstr.Length
                                If Mid(tempstr, i, 1) = "@" Then
                                    sb.Append(e.SSN.Chars(i - 1))
                                Else
                                    sb.Append(tempstr.Chars(i - 1))
                                End If
                            Next
                            res(0) = FormatSSN(sb.ToString())
                        End If
                    ' Shows both labels: the template-masked SSN first, and the padded ExtRef or
                    ' the text "No ExtRef" second.
                    Case "1"
                        lblExtRefCaption.Visible = True
                        Me.lblSSNCaption.Text = "SSN :"
                        Me.lblSSNCaption.Tag = "SSN :"
                        Me.lblExtRefCaption.Text = "Ext Ref# :"
                        Me.lblExtRefCaption.Tag = "Ext Ref# :"
                        Dim tempstr As String = Mid(bytes, 2, 9)
                        Dim sb As New System.Text.StringBuilder()
                        For i As Integer = 1 To tempstr.Length
                            If Mid(tempstr, i, 1) = "@" Then
                                sb.Append(e.SSN.Chars(i - 1))
                            Else
                                sb.Append(tempstr.Chars(i - 1))
                            End If
                        Next
                        res(0) = FormatSSN(sb.ToString())
                        If e.ExtRef Is Nothing Then
                            e.ExtRef = "0"
                        ElseIf Not IsNumeric(e.ExtRef) Then
                            e.ExtRef = "0"
                        End If
                        If CInt(e.ExtRef) <> 0 Then
                            res(1) = e.ExtRef.PadLeft(length, "0"c)
                        Else
                            res(1) = "No ExtRef"
                        End If
                    ' Same content as case "1" with the labels swapped: the external reference is
                    ' on lblSSNCaption and the masked SSN on lblExtRefCaption.
                    Case "2"
                        lblExtRefCaption.Visible = True
                        Me.lblSSNCaption.Text = "Ext Ref# :"
                        Me.lblSSNCaption.Tag = "Ext Ref# :"
                        Me.lblExtRefCaption.Text = "SSN :"
                        Me.lblExtRefCaption.Tag = "SSN :"
                        If e.ExtRef Is Nothing Then
                            e.ExtRef = "0"
                        ElseIf Not IsNumeric(e.ExtRef) Then
                            e.ExtRef = "0"
                        End If
                        If CInt(e.ExtRef) <> 0 Then
                            res(0) = e.ExtRef.PadLeft(length, "0"c)
                        Else
                            res(0) = "No ExtRef"
                        End If

                        Dim tempstr As String = Mid(bytes, 2, 9)
                        Dim sb As New System.Text.StringBuilder()
                        For i As Integer = 1 To tempstr.Length
                            If Mid(tempstr, i, 1) = "@" Then
                                sb.Append(e.SSN.Chars(i - 1))
                            Else
                                sb.Append(tempstr.Chars(i - 1))
                            End If
                        Next
                        res(1) = FormatSSN(sb.ToString())
                    Case Else
                        lblExtRefCaption.Visible = False
                        Me.lblSSNCaption.Text = "SSN :"
                        Me.lblSSNCaption.Tag = "SSN :"
                        res(0) = FormatSSN(New String("*"c, 9))
                End Select
            Else
                ' When GUIEMPID is blank, EMPMASK is used instead. Its whole value must equal "#",
                ' "*" or "%", and in the "#" case the ExtRef is shown without padding.
                bytes = EntryPoint._SecuritySettings.Item("EMPMASK")
                If Not String.IsNullOrEmpty(Trim(bytes)) Then
                    Select Case bytes
                        Case "#"
                            lblExtRefCaption.Visible = False
                            If e.ExtRef Is Nothing Then
                                e.ExtRef = "0"
                            ElseIf Not IsNumeric(e.ExtRef) Then
                                e.ExtRef = "0"
                            End If
                            If CInt(e.ExtRef) <> 0 Then
                                Me.lblSSNCaption.Text = "Ext Ref# :"
                                Me.lblSSNCaption.Tag = "Ext Ref# :"
                                res(0) = e.ExtRef
                            Else
                                Me.lblSSNCaption.Text = "SSN :"
                                Me.lblSSNCaption.Tag = "SSN :"
                                res(0) = FormatSSN(New String("*"c, 9))
                            End If
                        Case "*"
                            lblExtRefCaption.Visible = False
                            Me.lblSSNCaption.Text = "SSN :"
                            Me.lblSSNCaption.Tag = "SSN :"
                            res(0) = FormatSSN(New String("*"c, 9))
                        Case "%"
                            lblExtRefCaption.Visible = False
                            Me.lblSSNCaption.Text = "SSN :"
                            Me.lblSSNCaption.Tag = "SSN :"
                            res(0) = "***-**-" & Mid(e.SSN, 6, 4)
                        Case Else
                            lblExtRefCaption.Visible = False
                            Me.lblSSNCaption.Text = "SSN :"
                            Me.lblSSNCaption.Tag = "SSN :"
                            res(0) = FormatSSN(New String("*"c, 9))
                    End Select
                Else
                    ' Neither setting holds a value, so the unmasked SSN is shown.
                    lblExtRefCaption.Visible = False
                    Me.lblSSNCaption.Text = "SSN :"
                    Me.lblSSNCaption.Tag = "SSN :"
                    res(0) = FormatSSN(e.SSN)
                End If
            End If
        Catch ex As Exception
            Return Nothing
        End Try
        Return res
    End Function
    ''' <summary>
    ''' This method will be used to retrieve the name to be displayed in the ListItem and to 
    ''' be used in the sorting of the dictionary _DisplayedEmployees
    ''' </summary>
    ''' <param name="emp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getListName(ByVal emp As Employee) As String
        Dim sb As New System.Text.StringBuilder
        sb.Append(Employee.getDisplayedName(emp))

        If emp.District <> TELTANORClass.UserDiNo Then
            sb.Append(Space(1))
            sb.Append("(")
            sb.Append(emp.District)
            sb.Append(")")
        End If

        Return sb.ToString
    End Function
    ''' <summary>
    ''' Fills one grid row per element of pE, in array order. Column 4 shows the masked identifier
    ''' while its cell Tag keeps the raw SSN, and each row's Tag holds the whole structure that
    ''' ShowSelected later reads.
    ''' </summary>
    Private Sub ShowSearchResults(ByVal pE As Employee.EMP_DATA())
        _invokedByDropdownSelection = False
        With grdResults
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .Rows.Clear()
            ' The header text follows the same _GETEMXByte11 cases as EnforceUserSecForGrid, so
            ' the column title matches what each cell shows.
            Select Case _GETEMXByte11
                Case "L", "R"
                    .Columns(4).HeaderText = "External Ref"
                Case "B"
                    .Columns(4).HeaderText = "SSN/Ext Ref"
                Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    .Columns(4).HeaderText = "SSN"
                Case Else
                    .Columns(4).HeaderText = "SSN"
            End Select

            .RowCount = UBound(pE) + 1
            For i As Integer = LBound(pE) To UBound(pE)
                .Item(0, i).Value = getDisplayNameForGrid(pE(i))
                ' Gender 1 is shown as "F", 0 as "M" and any other value as "-".
                If pE(i).Gender = 1 Then
                    .Item(5, i).Value = "F"
                ElseIf pE(i).Gender = 0 Then
                    .Item(5, i).Value = "M"
                Else
                    .Item(5, i).Value = "-"
                End If
                ' The HLName/HFName/HMName column is left empty when HLName is blank.
                If String.IsNullOrEmpty(Trim(pE(i).HLName)) Then
                    .Item(1, i).Value = Nothing
                Else
                    .Item(1, i).Value = Trim(pE(i).HLName) & ", " & Trim(pE(i).HFName) & " " & Trim(pE(i).HMName)
                End If
                .Item(2, i).Value = Trim(pE(i).PName)
                .Item(3, i).Value = pE(i).District
                .Item(4, i).Tag = pE(i).SSN
                .Item(4, i).Value = EnforceUserSecForGrid(pE(i), _GETEMXByte11)
                .Item(6, i).Value = pE(i).EmpType
                .Item(7, i).Value = pE(i).WorkLocation
                .Item(8, i).Value = pE(i).BargainingUnit
                .Item(9, i).Value = pE(i).ReportCode
                .Item(10, i).Value = pE(i).LeaveGroup
                If pE(i).TermFlag IsNot Nothing Then
                    ' The termination date is shown only when TermFlag is "Y" in either case;
                    ' otherwise the cell is left empty.
                    If UCase(pE(i).TermFlag) = "Y" Then
                        .Item(11, i).Value = GetDateInStandardQSSFomat(pE(i).TermDate)
                    Else
                        .Item(11, i).Value = Nothing
                    End If
                Else
                    .Item(11, i).Value = Nothing
                End If
                .Item(12, i).Value = GetTrimmedPhoneNumber(pE(i).WorkPhone.Number.ToString)
                .Rows(i).Tag = pE(i)
            Next
            .Select()
            .Rows(0).Selected = True
        End With
        EntryPoint._mainForm.DisplayStatus("Search complete. " & (UBound(pE) + 1).ToString & " record(s) found.")

        TELTANORGlobal.CloseProgress()
        _GridIndex = 0
        If pE IsNot Nothing Then
            ' More than one row sets the one-shot flag, so the GoToRow just below selects row 0
            ' without displaying it; a single result is displayed by that call.
            _donotProcessLoadOfMultipleDataforms = pE.Length > 1
        End If
        GoToRow(_GridIndex)
    End Sub
    ''' <summary>
    ''' Keeps digits and turns every other character into "?", then pads with "?" to nine
    ''' characters. For example "12 45" becomes "12?45????". Input longer than nine characters is
    ''' not shortened.
    ''' </summary>
    Private Function PadSSN(ByVal ssn As String) As String
        Dim sb As New System.Text.StringBuilder
        For Ind = 0 To ssn.Length - 1
            If IsNumeric(ssn.Chars(Ind).ToString()) Then
                sb.Append(ssn.Chars(Ind), 1)
            Else
                sb.Append(Space(1))
            End If
        Next
        sb.Replace(CChar(Space(1)), "?"c)
        If sb.Length < 9 Then sb.Append("?"c, 9 - sb.Length)
        Return sb.ToString
    End Function
    ''' <summary>
    ''' Blank input is returned unchanged; otherwise the trimmed value goes to
    ''' CoreRoutines.GetFixedLengthString with length 6 and fill character "0".
    ''' </summary>
    Private Function padExtRef(ByVal extRef As String) As String

        If Not String.IsNullOrEmpty(Trim(extRef)) Then
            extRef = CoreRoutines.GetFixedLengthString(Trim(extRef), 6, "0"c, False)
        End If
        Return extRef

    End Function
    ''' <summary>
    ''' Without an HLName the text is "Last, First Middle". With one, the HLName/HFName/HMName form
    ''' comes first and the LName/FName/MName form follows in brackets on a new line. A non-blank
    ''' PName is added on its own line in parentheses, and another district's number is appended, so
    ''' LName "DOE", FName "JANE", MName "Q" in district "12" reads "DOE, JANE Q (12)".
    ''' </summary>
    Private Function getDisplayNameForGrid(ByVal theEmpData As Employee.EMP_DATA) As String
        Dim EmpName As String = Nothing
        If String.IsNullOrEmpty(Trim(theEmpData.HLName)) Then
            EmpName = Trim(theEmpData.LName) & ", " & Trim(theEmpData.FName) & " " & Trim(theEmpData.MName)
        Else
            EmpName = Trim(theEmpData.HLName) & ", " & Trim(theEmpData.HFName) & " " & Trim(theEmpData.HMName)
            EmpName = EmpName & vbCrLf & " [" & Trim(theEmpData.LName) & ", " & Trim(theEmpData.FName) & " " & Trim(theEmpData.MName) & "]"
        End If

        If Not String.IsNullOrEmpty(Trim(theEmpData.PName)) Then EmpName = EmpName & vbCrLf & " (" & Trim(theEmpData.PName) & ")"
        If theEmpData.District <> TELTANORClass.UserDiNo Then
            EmpName = EmpName & " " & "(" & theEmpData.District & ")"
        End If

        Return EmpName
    End Function


    ''' <summary>
    ''' "L" or "R" shows the external reference and "B" shows eleven spaces. A digit n replaces the
    ''' first n SSN characters with zeros, so "3" with "123456789" gives "000456789" before
    ''' FormatSSN. Anything else, Nothing included, shows the full formatted SSN.
    ''' </summary>
    Private Function EnforceUserSecForGrid(ByVal E As Employee.EMP_DATA, ByVal pUserSec As String) As String
        Select Case pUserSec
            Case "L", "R"
                Return E.ExtRef
            Case "B"
                Return Space(11)
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
                Dim result As String = E.SSN
                Dim length As Integer = CInt(pUserSec)
                Mid(result, 1, length) = New String("0"c, length)
                Return FormatSSN(result)
            Case Else
                Return FormatSSN(E.SSN)
        End Select
    End Function
    ''' <summary>
    ''' Removes every space, then puts one space back before the first lowercase "x"; for example
    ''' "555 123 4567x89" becomes "5551234567 x89". A blank number gives Nothing.
    ''' </summary>
    Private Function GetTrimmedPhoneNumber(ByVal thePhoneNumber As String) As String
        If String.IsNullOrEmpty(Trim(thePhoneNumber)) Then Return Nothing
        Dim temp As New System.Text.StringBuilder
        For Each c In thePhoneNumber.ToCharArray()
            If c = CChar(Space(1)) Then
                Continue For
            End If
            temp.Append(c, 1)
        Next
        If temp.ToString.Contains("x") Then
            Dim indx As Integer = temp.ToString.IndexOf("x")
            Try
                temp.Insert(indx, Space(1), 1)
            Catch ex As Exception
            End Try
        End If
        Return temp.ToString()
    End Function
    ''' <summary>
    ''' Restores alternating shading: even-indexed rows take the grid's default back colour and odd
    ''' rows the alternating colour.
    ''' </summary>
    Private Sub ResetGridRowColors()
        Try
            If grdResults.RowCount <= 0 Then Exit Sub
            For Each gr As DataGridViewRow In grdResults.Rows
                If gr.Index Mod 2 = 0 Then
                    gr.DefaultCellStyle.BackColor = grdResults.DefaultCellStyle.BackColor
                Else
                    gr.DefaultCellStyle.BackColor = grdResults.AlternatingRowsDefaultCellStyle.BackColor
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Negative indexes are ignored. After moving the grid, the row is displayed as if it had been
    ''' double-clicked, except when the multiple-results flag is set; the flag is then cleared so
    ''' only that first call is skipped. Any exception is swallowed.
    ''' </summary>
    Private Sub GoToRow(ByVal rowindex As Integer)
        If rowindex >= 0 Then
            Try
                Me.grdResults.GoToRow(rowindex)
                If _donotProcessLoadOfMultipleDataforms Then
                    _donotProcessLoadOfMultipleDataforms = False
                    Exit Sub
                End If
                _invokedByGridDoubleClick = True
                _invokedByDropdownSelection = False
                HandleGridRowDoubleClick(Me.grdResults, New EventArgs)
                _invokedByGridDoubleClick = False
            Catch ex As Exception
            End Try
        End If
    End Sub
#End Region
#Region "Form Load"
    ''' <summary>
    ''' Each menu item's image is set first and then copied onto its matching toolbar button, whose
    ''' tooltip joins the menu text with its shortcut, so menu and toolbar always look the same.
    ''' </summary>
    Private Sub SetupIcons()
        Me.tsmReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        Me.tsbReturn.Image = Me.tsmReturn.Image
        Me.tsbReturn.ToolTipText = Me.tsmReturn.Text & " [" & Me.tsmReturn.ShortcutKeyDisplayString & "]"

        Me.tsmSearch.Image = TELTANORGlobal.GetTELTANORIcon("icoQSSPERPAYQUERY24").ToBitmap
        Me.tsbSearch.Image = Me.tsmSearch.Image
        Me.tsbSearch.ToolTipText = Me.tsmSearch.Text & " [" & Me.tsmSearch.ShortcutKeyDisplayString & "]"
        Me.tsmSearchByExternalRef.Image = TELTANORGlobal.GetTELTANORIcon("icoPASTE24").ToBitmap
        Me.tsmExtRef.Image = Me.tsmSearchByExternalRef.Image
        Me.tsmExtRef.ToolTipText = Me.tsmSearchByExternalRef.Text & " [" & Me.tsmSearchByExternalRef.ShortcutKeyDisplayString & "]"
        Me.tsmSearchByName.Image = TELTANORGlobal.GetTELTANORIcon("icoFONT24").ToBitmap
        Me.tsmName.Image = Me.tsmSearchByName.Image
        Me.tsmName.ToolTipText = Me.tsmSearchByName.Text & " [" & Me.tsmSearchByName.ShortcutKeyDisplayString & "]"
        Me.tsmSearchBySSN.Image = TELTANORGlobal.GetTELTANORIcon("icoCREATERAWNOGROUP24").ToBitmap
        Me.tsmSSN.Image = Me.tsmSearchBySSN.Image
        Me.tsmSSN.ToolTipText = Me.tsmSearchBySSN.Text & " [" & Me.tsmSearchBySSN.ShortcutKeyDisplayString & "]"

        Me.tsmShowStatus.Image = TELTANORGlobal.GetTELTANORIcon("icoQSSSTUDENTINFO24").ToBitmap
        Me.mnuExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        Me.tsbExit.Image = mnuExit.Image
        Me.tsbExit.ToolTipText = mnuExit.Text & " [" & Me.mnuExit.ShortcutKeyDisplayString & "]"

        Me.tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        Me.tsbGridOutput.Image = Me.tsmGridOutput.Image
        Me.tsbGridOutput.ToolTipText = Me.tsmGridOutput.Text & " [" & Me.tsmGridOutput.ShortcutKeyDisplayString & "]"
        Me.tsmSelectHighlighted.Image = TELTANORGlobal.GetTELTANORIcon("icoQSSPERRPTSELECTOR24").ToBitmap
        Me.tsbSelect.Image = Me.tsmSelectHighlighted.Image
        Me.tsbSelect.ToolTipText = Me.tsmSelectHighlighted.Text & " [" & Me.tsmSelectHighlighted.ShortcutKeyDisplayString & "]"
        Me.tsmPrintScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        Me.tsbPrintScreen.Image = Me.tsmPrintScreen.Image
        Me.tsbPrintScreen.ToolTipText = Me.tsmPrintScreen.Text & " [" & Me.tsmPrintScreen.ShortcutKeyDisplayString & "]"
        Me.tsmFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap
        Me.tsbFirst.Image = Me.tsmFirst.Image
        Me.tsbFirst.ToolTipText = Me.tsmFirst.Text & " [" & Me.tsmFirst.ShortcutKeyDisplayString & "]"
        Me.tsmNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap
        Me.tsbNext.Image = Me.tsmNext.Image
        Me.tsbNext.ToolTipText = Me.tsmNext.Text & " [" & Me.tsmNext.ShortcutKeyDisplayString & "]"
        Me.tsmPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
        Me.tsbPrevious.Image = Me.tsmPrevious.Image
        Me.tsbPrevious.ToolTipText = Me.tsmPrevious.Text & " [" & Me.tsmPrevious.ShortcutKeyDisplayString & "]"
        Me.tsmLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap
        Me.tsbLast.Image = Me.tsmLast.Image
        Me.tsbLast.ToolTipText = Me.tsmLast.Text & " [" & Me.tsmLast.ShortcutKeyDisplayString & "]"
    End Sub
    Private Sub LoadDistrictDropdown()
        ' The combo must be filled before the CurrDistrict setter or frmEmpSearch_Load can select
        ' a district in it.
        modGlobal.LoadDistrictDropdown(cboDistricts, False, False, "  ")
    End Sub
    ''' <summary>
    ''' Both values come from GETEMX only when that key exists; otherwise the grid uses its full-SSN
    ''' default and chkTerminated keeps its designer state.
    ''' </summary>
    Private Sub LoadGETEMX()
        If EntryPoint._SecuritySettings.ContainsKey("GETEMX") Then
            Dim GETEMXbytes As String = EntryPoint._SecuritySettings.Item("GETEMX")
            _GETEMXByte11 = Mid(GETEMXbytes, 11, 1)
            PreCheckTermFlag()
        End If
    End Sub
    Private Sub PreCheckTermFlag()
        Dim GETEMXbytes As String = EntryPoint._SecuritySettings.Item("GETEMX")
        ' The box is checked only when GETEMX starts with "I" and the form is not restricted to
        ' active employees.
        chkTerminated.Checked = (Mid(GETEMXbytes, 1, 1) = "I") AndAlso Not ActiveOnly
    End Sub

    ''' <summary>
    ''' Rebuilds the recently viewed combo from the manager: the blank item at index 0, the
    ''' manager's sub-queue sized by the settings value, then a line of 60 dashes and the non-blank
    ''' EMPLOYEE_LIST descriptions when a list is held. It then selects index 1 when there are
    ''' search results or a current selection, and index 0 otherwise.
    ''' </summary>
    Private Sub UpdateRecentlyViewedEmployeesManager()
        If Me._myRecentlyViewedEmployeesMgr Is Nothing Then Me._myRecentlyViewedEmployeesMgr = New RecentlyViewedEmployeesManager()
        Me._myRecentlyViewedEmployeesMgr.SubQueueSize = CInt(SettingsNumberOfRecentlyViewedEmployees)
        Dim dictionary As Dictionary(Of String, Employee) = Me._myRecentlyViewedEmployeesMgr.GetSubQueueAsDictionary()

        _ignoreRecentlyViewedEmployeeComboSelection = True
        cmbRecentlyViewed1.Clear()

        cmbRecentlyViewed1.AddItem(String.Empty, String.Empty)
        For Each pair As KeyValuePair(Of String, Employee) In dictionary
            cmbRecentlyViewed1.AddItem(getListName(pair.Value), pair.Value)
        Next pair
        If Me._EmployeeList IsNot Nothing Then
            ' The dash separator carries an empty String tag, so selecting it never changes the
            ' selected employee.
            cmbRecentlyViewed1.AddItem(New String("-"c, 60), String.Empty)
            For Each curr As Employee.EMPLOYEE_LIST In _EmployeeList
                If Not String.IsNullOrEmpty(Trim(curr.Description)) Then
                    cmbRecentlyViewed1.AddItem(curr.Description, curr)
                End If
            Next
        End If

        If _invokedByGridDoubleClick Then _ignoreRecentlyViewedEmployeeComboSelection = False

        If cmbRecentlyViewed1.Items.Count >= 1 Then
            If Me._Employees IsNot Nothing Then
                If cmbRecentlyViewed1.SelectedIndex <> 1 Then cmbRecentlyViewed1.SelectedIndex = 1
            Else
                If Me.SelectedEmployee.SSN IsNot Nothing Then
                    If cmbRecentlyViewed1.SelectedIndex <> 1 Then cmbRecentlyViewed1.SelectedIndex = 1
                Else
                    cmbRecentlyViewed1.SelectedIndex = 0
                End If
            End If

        Else
            cmbRecentlyViewed1.SelectedIndex = 0
        End If
        _ignoreRecentlyViewedEmployeeComboSelection = False

    End Sub


    ''' <summary>
    ''' Restores the recently viewed manager from a string held under "RECENTLYVIEWED" through
    ''' SerializedObjectSaver. The string is written as bytes to a file in the manager's
    ''' serialization folder, RecentlyViewedEmployeesManager.Deserialize is called and the file is
    ''' deleted. An empty string, or a Nothing result from Deserialize, leaves the manager to be
    ''' created by UpdateRecentlyViewedEmployeesManager.
    ''' </summary>
    Private Sub LoadRecentlyViewedEmployeesManager()
        _mySLO = New SerializedObjectSaver(EntryPoint._HRSocketProxy)
        Dim serializedString As String = _mySLO.RetrieveSerializedObject("RECENTLYVIEWED", CInt(SettingsRecentlyViewedEmployeesManagerSavedBytesCount))
        If String.IsNullOrEmpty(serializedString) Then UpdateRecentlyViewedEmployeesManager() : Exit Sub
        Const serializationFileName = "RecentlyViewedEmployeesManager.rve"
        Dim filename As String = RecentlyViewedEmployeesManager.SerializationFolder & serializationFileName

        Dim file As IO.FileStream
        Try
            file = New IO.FileStream(filename, IO.FileMode.Create)
        Catch ex As Exception
            ' If the file can't be created the method returns at once, so the combo is not rebuilt
            ' on this path.
            Exit Sub
        End Try

        ' Encoding.Default converts the characters using the system's ANSI code page.
        Dim bytesObfuscated() As Byte = System.Text.Encoding.Default.GetBytes(serializedString)
        Try
            file.Write(bytesObfuscated, 0, bytesObfuscated.Length)
        Catch ex As Exception

        End Try
        Try
            IO.File.Decrypt(filename)
        Catch ex As Exception
        Finally
            ' The stream is closed in Finally, so the file is released before Deserialize runs and
            ' before the delete below.
            file.Close()
        End Try

        _myRecentlyViewedEmployeesMgr = RecentlyViewedEmployeesManager.Deserialize()
        Try
            IO.File.Delete(filename)
        Catch ex As Exception
        End Try

        If _myRecentlyViewedEmployeesMgr Is Nothing Then UpdateRecentlyViewedEmployeesManager() : Exit Sub
        UpdateRecentlyViewedEmployeesManager()


    End Sub

    ''' <summary>
    ''' Order matters here: districts must be loaded before a district can be selected, and GETEMX
    ''' must be read before search results are shown. ActiveOnly must already be set for
    ''' PreCheckTermFlag to respect it.
    ''' </summary>
    Private Sub frmEmpSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        SetupIcons()
        LoadDistrictDropdown()
        LoadGETEMX()
        LoadRecentlyViewedEmployeesManager()

        ' Only a numeric district from 1 to 98 is applied.
        If IsNumeric(_CurrDistrict) AndAlso CInt(_CurrDistrict) > 0 AndAlso CInt(_CurrDistrict) < 99 Then
            modGlobal.SelectItemByString(Me.cboDistricts, _CurrDistrict, True, True, -1)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Only items tagged with an Employee change the selection, converted back to a structure with
    ''' ToStructure. The blank item, the separator and EMPLOYEE_LIST items leave the previous
    ''' selection in place, and nothing is displayed from here.
    ''' </summary>
    Private Sub cmbRecentlyViewed1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRecentlyViewed1.SelectedIndexChanged
        Dim li As TELTANORSystem.GUI.Controls.SharedClasses.TELTANORListItem = TryCast(Me.cmbRecentlyViewed1.SelectedItem, TELTANORSystem.GUI.Controls.SharedClasses.TELTANORListItem)
        If li IsNot Nothing AndAlso TypeOf li.ListItemTag Is Employee Then
            _SelectedEmployee = Employee.ToStructure(CType(li.ListItemTag, Employee))
        End If
    End Sub

    Private Sub frmEmpSearch_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The caption is rebuilt on every paint, so it picks up the current district string from
        ' GetDistrictString.
        CoreRoutines.SetupFormCaption(Me, "Search for Employees", GetDistrictString(), "Contoso/Suite")
    End Sub


End Class
