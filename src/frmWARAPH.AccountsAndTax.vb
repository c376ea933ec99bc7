' Handles the account detail grid of a hand-warrant payment form: it computes use tax, checks
' warrant numbers for duplicates and turns grid lines into account records for adding the warrant.
' Choosing a use-tax flag in the grid runs ComputeUTaxAmount for that row and then
' UpdatePaymentTotal for the form totals. Account cells are checked by ValidAccount as they are
' left. GetAccounts runs the same check over every line and fills _tempAccountsRecords, which
' AddWarrant then sends with _tempWarrantRecord and the address record. The shared qacAccount
' control converts formatted account text to its raw form for every account method, so each call
' overwrites its text.
#Region "Option Statements"

Option Strict On
Option Explicit On
Option Compare Binary

#End Region
#Region "Imports Statements"

Imports System.ComponentModel
Imports TELTANOR.BudgetCheckShared
Imports TELTANOR.BudgetCheckWrapper
Imports TELTANORSystem.Attributes
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Forms
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.Classes
Imports ForeignKeys = TELTANORSystem.Databases.GLDSYS.ForeignKeys
Imports TELTANORSystem.QDBIO
Imports TELTANOR.SharedClassLibrary.Classes
Imports TELTANOR.SharedClassLibrary.SharedSubs
Imports StatusOverride = TELTANORSystem.TELTANORNetBase.TELTANORClass.StatusOverride


Imports Warrant = TELTANORSystem.Databases.GLDSYS.WARRANT

#End Region

Partial Public Class frmWARAPH
	Inherits System.Windows.Forms.Form
	Implements IDataForm
#Region "Constants"

#End Region

	'Flag used internally to remember if the Add succeeded or not


#Region "Methods For Processing Account Tax"

	''' <summary>
	''' Sets the use-tax rate, amount and liability object/sub object on the detail in DR from its
	''' ApdtUFlag. The edits go to tDetail and are stored back into DR.Value at the end, so the
	''' caller's record carries the result. Flag "N", or any flag other than "Y", "1" or "2", leaves
	''' rate 0, amount 0 and both objects "00000000".
	''' </summary>
	Private Sub ComputeUTax(ByRef DR As GlobalServerCalls.APDetailRecord)
		Dim tDetail As TELTANORSystem.Databases.GLDSYS.D_AP_DETAIL = DR.Value
		With tDetail
			' Initialize use tax fields
			.ApdtUTrate = 0
			.ApdtUAmount = 0
			.ApdtUOb2 = "00000000"
			.ApdtUOb4 = "00000000"
			Dim irate As Double
			' The default rate is fetched only for flagged lines. It is the rate for "Y" and the
			' base of the divisor in the line-rate formula below.
			If .ApdtUFlag <> "N" Then
				' Get the use tax rate
				irate = GlobalServerCalls.GetDefaultDiscountPercentage(EntryPoint._MySocketProxy, TELTANORClass.UserDiNo)
				' With "Y" the amount is a plain percentage: rate 7.5 on an amount of 200 gives
				' 15.
				If .ApdtUFlag = "Y" Then ' Std discount rate
					.ApdtUTrate = irate
					' Compute use tax amount
					.ApdtUAmount = .ApdtUTrate * .ApdtAmount / 100.0#
					' Use Tax Liability Acct Object / Sub Object
					Dim CSSF As GlobalServerCalls.CSSFOptionRecord
					CSSF = GlobalServerCalls.GetCSSFOptionRecord(EntryPoint._MySocketProxy)
					' If the option record or its fields can't be read, the error is swallowed and
					' the objects keep "00000000".
					Try
						.ApdtUOb4 = CSSF.Value.UtLiabOb
						.ApdtUOb2 = CSSF.Value.UtLiabSo
					Catch ex As Exception
					End Try
				' Flags "1" and "2" start from rate 0 and the CSSF liability objects, and take the
				' vendor's rate and objects only if a vendor is loaded.
				ElseIf .ApdtUFlag = "1" OrElse .ApdtUFlag = "2" Then ' Line 1 or Line 2 Rate
					.ApdtUTrate = 0
					' Use Tax Liability Acct Object / Sub Object
					Dim CSSF As GlobalServerCalls.CSSFOptionRecord
					CSSF = GlobalServerCalls.GetCSSFOptionRecord(EntryPoint._MySocketProxy)
					Try
						.ApdtUOb4 = CSSF.Value.UtLiabOb
						.ApdtUOb2 = CSSF.Value.UtLiabSo
					Catch ex As Exception
					End Try
					'------------------------
					If UcVendorDisplay1.CurrVendorRecord IsNot Nothing Then
						' Slot 0 of the vendor's rate and object fields serves flag "1" and slot 1
						' serves flag "2". A zero rate in that slot keeps rate 0 and the CSSF
						' objects.
						If .ApdtUFlag = "1" And UcVendorDisplay1.CurrVendorRecord.Value.UTaxRate(0) <> 0 Then
							.ApdtUTrate = UcVendorDisplay1.CurrVendorRecord.Value.UTaxRate(0)
							.ApdtUOb4 = UcVendorDisplay1.CurrVendorRecord.Value.UTOb1 '4
							.ApdtUOb2 = UcVendorDisplay1.CurrVendorRecord.Value.UTSo1 '2
						ElseIf .ApdtUFlag = "2" And UcVendorDisplay1.CurrVendorRecord.Value.UTaxRate(1) <> 0 Then
							.ApdtUTrate = UcVendorDisplay1.CurrVendorRecord.Value.UTaxRate(1)
							.ApdtUOb4 = UcVendorDisplay1.CurrVendorRecord.Value.UTOb2 '4
							.ApdtUOb2 = UcVendorDisplay1.CurrVendorRecord.Value.UTSo2 '2
						End If
					End If
					' Compute use tax amount
					If UserSecurityManager.USERSEC_APYUTX.APYUTXSwitch = True Then
						.ApdtUAmount = .ApdtUTrate * .ApdtAmount / 100.0#
					Else
						' This form takes the tax out of an amount that includes it, scaled by the
						' gap between the default and line rates. Default 8, line rate 6, amount
						' 102 gives 0.06 * 102 / 1.02 = 6.
						.ApdtUAmount = (.ApdtUTrate / 100.0#) * (.ApdtAmount / (1.0# + ((irate - .ApdtUTrate) / 100.0#)))
					End If
				End If
			End If
		End With
		DR.Value = tDetail
	End Sub
	''' <summary>
	''' Recomputes the displayed use-tax amount of one grid row from its flag cell and payment cell.
	''' Any error is swallowed and leaves the cell as it was.
	''' </summary>
	Private Sub ComputeUTaxAmount(ByVal rowindex As Integer)
		Try


			grdDetails.EndEdit()
			Dim mrow As Integer
			Dim mcol As Integer

			Dim CellVal As String = ""


			If grdDetails.CurrentCell IsNot Nothing Then
				mcol = grdDetails.CurrentCell.ColumnIndex
				mrow = grdDetails.CurrentCell.RowIndex

				' While a cell is being edited, its new choice may not yet be in the cell value. A
				' combo editor's text is therefore used in its place. Any other editor ends the
				' method without a recompute.
				If grdDetails.Rows(mrow).Cells(mcol).IsInEditMode = True Then
					Dim ctrl As DataGridViewComboBoxEditingControl = TryCast(grdDetails.EditingControl, DataGridViewComboBoxEditingControl)
					'Just check to see if the control is valid. If not, bail!
					If ctrl Is Nothing Then
						Exit Sub ' Optimization when line not active and user clicks checkbox
					Else
						CellVal = ctrl.Text
					End If
				End If
			End If

			Dim objDR As New GlobalServerCalls.APDetailRecord
			Dim mdr As TELTANORSystem.Databases.GLDSYS.D_AP_DETAIL = objDR.Value


			Dim tFlag As String
			tFlag = Format(Me.grdDetails.GetCellValue(grdDetails.Columns(Me.UTFLAG).Index, rowindex), "")
			' A non-empty editor text overrides the stored flag value.
			If CellVal <> "" Then
				If tFlag <> CellVal Then
					tFlag = CellVal
				End If
			End If

			Dim tmp As String = tFlag
			' Mid keeps the text from the fifth character on, and that remainder must be the rate
			' in percent. If it reads 6.5, irate becomes 0.065.
			tmp = Mid(tmp, 5) 'Eliminates the ->
			Dim irate As Decimal

			' A rate that is not numeric or is zero blanks the row's use-tax amount rather than
			' showing 0.
			If Not IsNumeric(tmp) OrElse CDec(tmp) = 0 Then
				'reset UT AMt on this row
				Me.grdDetails.SetCellValue(grdDetails.Columns(Me.UTAMT).Index, rowindex, "")
				Exit Sub
			Else
				irate = CDec(tmp)
				irate = irate / 100
			End If
			Dim tAmount As String = Format(grdDetails.GetCellValue(grdDetails.Columns(Me.PAYMENT).Index, rowindex), "")


			' A non-numeric or zero payment also blanks the amount. Otherwise a 200 payment at
			' 0.065 is shown as "$ 13.00".
			If Not IsNumeric(tAmount) OrElse CDec(tAmount) = 0 Then
				'reset UT AMt on this row
				Me.grdDetails.SetCellValue(grdDetails.Columns(Me.UTAMT).Index, rowindex, "")
				Exit Sub
			End If


			Dim tUTAmount As Decimal
			tUTAmount = CDec(tAmount) * irate


			' Compute the utax amount
			Me.grdDetails.SetCellValue(grdDetails.Columns(Me.UTAMT).Index, rowindex, Format(tUTAmount, "$ #,##0.00"))


		Catch ex As Exception
		End Try
	End Sub

#End Region

#Region "Grid Event Handlers"
	Private Sub grdDetails_CellEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdDetails.CellEnter

	End Sub

	''' <summary>
	''' Cancelling keeps focus in the account cell. This happens only in the account column, when
	''' the line holds an account and ValidAccount rejects it; ValidAccount also posts the reason.
	''' Empty account lines pass, and errors are swallowed.
	''' </summary>
	Private Sub grdDetails_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles grdDetails.CellValidating
		Try
			grdDetails.EndEdit()


			e.Cancel = e.ColumnIndex = grdDetails.Columns(Me.ACCTNUM).Index AndAlso AccountLineHasData(e.RowIndex) AndAlso Not ValidAccount(e.RowIndex)
		Catch ex As Exception
		End Try
	End Sub

	Private Sub grdDetails_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles grdDetails.DataError

	End Sub
#End Region
#Region "Update Payment Total"

	''' <summary>
	''' Sums the payment and use-tax columns over all rows into the two total boxes. Each cell has
	''' "$" removed before parsing, and Decimal.TryParse accepts the leading space and group
	''' separators left behind, so "$ 1,234.50" adds 1234.50. Blank or unparseable cells add
	''' nothing.
	''' </summary>
	Private Sub UpdatePaymentTotal()
		grdDetails.EndEdit()
		Dim retval As Decimal
		Dim tAmount As Decimal
		Dim tUTAmount As Decimal
		For i As Integer = 0 To grdDetails.Rows.Count - 1
			If Decimal.TryParse(Replace(Format(grdDetails.GetCellValue(grdDetails.Columns(Me.PAYMENT).Index, i), ""), "$", ""), retval) Then
				tAmount += retval
			End If
			If Decimal.TryParse(Replace(Format(grdDetails.GetCellValue(grdDetails.Columns(Me.UTAMT).Index, i), ""), "$", ""), retval) Then
				tUTAmount += retval
			End If
		Next i
		Me.txtTotalPayment.Text = FormatNumericString(tAmount.ToString, "$ #,##0.00")
		Me.txtTotalUseTax.Text = FormatNumericString(tUTAmount.ToString, "$ #,##0.00")
	End Sub
#End Region
#Region "Hand Warrants"

	''' <summary>
	''' Builds a blank warrant only when none exists yet. The record is parsed from a space-filled
	''' string as long as the record size for the server data type. Times and amount are then
	''' zeroed, and the district and fiscal year are stamped from the current ones.
	''' </summary>
	Private Sub InitCurrWarrantRecord()
		If CurrWarrantRecord Is Nothing Then
			CurrWarrantRecord = New WarrantManager.WarrantRecord
			Dim tempRec As New TELTANORSystem.Databases.GLDSYS.WARRANT("")

			tempRec = tempRec.FromString(Space(TELTANORSystem.Databases.GLDSYS.WARRANT.GetSize(EntryPoint._MySocketProxy.ServerDataType)), EntryPoint._MySocketProxy.ServerDataType)


			With tempRec
				.AuditTime = 0
				.ProcessTime = 0
				.Amount = 0
				.DiNo = CurrDist
				.YrNo = CurrFY
			End With
			CurrWarrantRecord.Value = tempRec

		End If
	End Sub

	Private Sub txtWarrantNo_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles txtWarrantNo.Validating
		' TR-46820 - Native: Erroneous message comes up even though you place the 
		' correct warrant number as well when trying to pay 1099 on payment history
		' Clear any previous status message
		Me.DisplayStatus("")
		' Browse and scan modes, and a number not typed since it was shown or last checked (a
		' warrant on view, a warrant just added), skip the duplicate check.
		If Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.Browse_Record_Mode Or Me.Mode = TELTANOREnumerations.DATA_FORM_MODE.Scan_Records_Mode Or Not txtWarrantNo.Modified Then Exit Sub

		Dim SWarr As String
		SWarr = Trim(Me.txtWarrantNo.Text)
		If SWarr = "" Then
			Exit Sub

		End If

		' The number is padded to 8 characters with "0". It is written back to the box before the
		' lookup, so the number shown is the one checked. A hit cancels validation and keeps focus
		' in the box.
		SWarr = GetFixedLengthString(SWarr, 8, "0"c, False)
		Me.txtWarrantNo.Text = SWarr
		Dim bExists As Boolean = Me.WarrantExists(SWarr)
		If bExists = True Then
			Me.DisplayStatus("Warrant Number " + SWarr + " already exists")
			e.Cancel = True
		End If

	End Sub

	''' <summary>
	''' Searches active ("A") APY hand warrants in the selected district and fiscal year, from and
	''' to the same number, within the software date range. True is returned only when the first
	''' record found has a non-Nothing number; no result or an error gives False.
	''' </summary>
	Private Function WarrantExists(ByVal wrno As String) As Boolean
		Dim bret As Boolean
		Dim parms As New WarrantManager.HANDWarrantSearchParms
		parms.WarrantType = "APY"
		With parms
			.Dist = modGlobal.GetSelectedListItemTagString(cmbDistrict)
			.FY = CurrFY2
			.WarrantFrom = wrno
			.WarrantTo = wrno
			' The date range comes from the global software date, which is loaded first when it is
			' still zero.
			If isZeroDate(GlobalServerCalls.GlobalSoftwareDate) Then GlobalServerCalls.GetSoftwareDate(CurrFY2)
			.DateFrom = GlobalServerCalls.GlobalSoftwareDateFrom
			.DateTo = GlobalServerCalls.GlobalSoftwareDateTo
			.Status = "A"
		End With

		Dim recs As WarrantManager.WarrantRecords
		' The parameters are rebuilt through the constructor with the same values before the
		' search.
		parms = New WarrantManager.HANDWarrantSearchParms(parms.WarrantType, parms.Dist, parms.FY, parms.WarrantFrom, parms.WarrantTo, parms.DateFrom, parms.DateTo, parms.Status)
		recs = GetWarrants(parms)
		'will be nothing due to invalid number or errors
		If Not recs Is Nothing Then
			If recs.Warrants IsNot Nothing Then
				If recs.Warrants.Length > 0 AndAlso recs.Warrants(0).Value.No IsNot Nothing Then
					bret = True
				End If
			Else
				bret = False
			End If
		Else
			bret = False
		End If
		Return bret
	End Function

	''' <summary>
	''' Runs a hand-warrant search over the shared socket proxy and returns its records unchanged.
	''' </summary>
	Friend Function GetWarrants(ByVal parms As WarrantManager.HANDWarrantSearchParms) As WarrantManager.WarrantRecords

		Return WarrantManager.SearchHANDWarrants(EntryPoint._MySocketProxy, parms)


	End Function
#End Region


#Region "Accounts Methods"

	''' <summary>
	''' Makes two passes over the grid. The first counts lines holding an account to size the array.
	''' The second adds only lines that also pass ValidAccount, which calls the server and may post
	''' a status for each bad line. With no account lines, the method returns with
	''' _tempAccountsRecords left Nothing. The address record is reset on every call.
	''' </summary>
	Private Sub GetAccounts()
		_tempAccountsRecords = Nothing
		_tempHandWarrantAddressRecord = New WarrantManager.AddHANDWarrantAddressRecord

		Dim lnNumEntries As Integer

		For i As Integer = 0 To grdDetails.RowCount - 1
			If AccountLineHasData(i) Then lnNumEntries += 1

		Next
		If lnNumEntries = 0 Then Return


		Dim myAccounts(lnNumEntries - 1) As WarrantManager.AddHandWarrantAccount

		lnNumEntries = 0
		For i As Integer = 0 To grdDetails.RowCount - 1
			If AccountLineHasData(i) AndAlso ValidAccount(i) = True Then
				myAccounts(lnNumEntries) = GetAccount(i)
				lnNumEntries += 1
			End If
		Next
		' A line whose account is not valid leaves _tempAccountsRecords Nothing, so nothing is saved.
		If lnNumEntries < myAccounts.Length Then Return
		_tempAccountsRecords = myAccounts

	End Sub

	''' <summary>
	''' A line has data only if its account text is still non-blank once qacAccount strips the
	''' formatting, so a cell holding just mask characters counts as empty.
	''' </summary>
	Private Function AccountLineHasData(ByVal irow As Integer) As Boolean
		Dim sacct As String = Format(grdDetails.GetCellValue(grdDetails.Columns(Me.ACCTNUM).Index, irow), "")
		If sacct = "" Then Return False

		qacAccount.FormattedText = sacct
		sacct = qacAccount.ClipText

		If Trim(sacct) = "" Then Return False
		Return True


	End Function
	''' <summary>
	''' Checks an account in two stages: the local ValidateAccount check, then the server's account
	''' class check for "HW" against the co record. Each failure shows the 1-based line number with
	''' the reason, and multi-line server messages are joined with ", ".
	''' </summary>
	Private Function ValidAccount(ByVal irow As Integer) As Boolean
		Dim sacct As String = ""
		Dim sacctd As String = Format(grdDetails.GetCellValue(grdDetails.Columns(Me.ACCTNUM).Index, irow), "")
		If sacctd = "" Then Return False

		qacAccount.FormattedText = sacctd
		sacct = qacAccount.ClipText

		If Trim(sacct) = "" Then Return False
		' gather the info to add to the list

		ValidateAccount.v(CurrDist, CurrFY2, sacct, False)
		If ValidateAccount.ValidAccount() = False Then
			Dim tmp As String = ValidateAccount.ErrorMessage
			Me.DisplayStatus("Account in Line " + (irow + 1).ToString + " is not valid:  " + tmp)
			Return False
		End If
		Dim tStatusOverrideInfo As GlobalServerCalls.AdditionalAcctClassValidationInfo = GlobalServerCalls.GetAdditionalAcctClassValidationInfo(EntryPoint._MySocketProxy, New GlobalServerCalls.AdditionalAcctClassValidationRequestBuffer(TELTANORClass.UserDiNo, TELTANORClass.UserYear, "HW", sacct, GlobalServerCalls.AdditionalAcctClassValidationRequestBuffer.CheckFlagEnum.CheckCoRecord))
		If Not tStatusOverrideInfo.Success Then
			Dim tmp As String = Replace(Trim(tStatusOverrideInfo.ErrorMessage), vbCrLf, ", ")
			Me.DisplayStatus("Account in Line " + (irow + 1).ToString + " is not valid:  " + tmp)
			Return False
		End If
		Return True

	End Function


	''' <summary>
	''' Converts one grid line into an account record for adding the warrant. Payment and use-tax
	''' amount are parsed after removing "$", and TryParse sets rDecimal to 0 on failure, so a bad
	''' cell gives "0" and never reuses the earlier value. Blank liability, use-tax and 1099 flags
	''' default to "N".
	''' </summary>
	Private Function GetAccount(ByVal irow As Integer) As WarrantManager.AddHandWarrantAccount
		Dim sacct As String = Format(grdDetails.GetCellValue(grdDetails.Columns(Me.ACCTNUM).Index, irow), "")
		If sacct = "" Then Return Nothing

		qacAccount.FormattedText = sacct
		sacct = qacAccount.ClipText

		If Trim(sacct) = "" Then Return Nothing
		Dim tdr As New WarrantManager.AddHandWarrantAccount
		With tdr
			' gather the info to add to the list
			.AcctClass = sacct
			.Description = Format(grdDetails.GetCellValue(grdDetails.Columns(Me.DESCRIPTION).Index, irow), "")
			Dim rDecimal As Decimal

			Decimal.TryParse(Replace(Format(grdDetails.GetCellValue(grdDetails.Columns(Me.PAYMENT).Index, irow), ""), "$", ""), rDecimal)
			.Payment = rDecimal.ToString

			.LiabFlag = Format(grdDetails.GetCellValue(grdDetails.Columns(Me.LIABFLAG).Index, irow), "")
			If Trim(.LiabFlag) = "" Then
				.LiabFlag = "N"
			End If
			.UTFlag = Format(grdDetails.GetCellValue(grdDetails.Columns(Me.UTFLAG).Index, irow), "")
			If Trim(.UTFlag) = "" Then
				.UTFlag = "N"
			End If

			Decimal.TryParse(Replace(Format(grdDetails.GetCellValue(grdDetails.Columns(Me.UTAMT).Index, irow), ""), "$", ""), rDecimal)
			.UTAmt = rDecimal.ToString
			.Ten99Flag = Format(grdDetails.GetCellValue(grdDetails.Columns(Me.TEN99FLAG).Index, irow), "")
			If Trim(.Ten99Flag) = "" Then
				.Ten99Flag = "N"
			End If
			.POLine = Format(grdDetails.GetCellValue(grdDetails.Columns(Me.POLINE).Index, irow), "")
			.PONumber = Format(grdDetails.GetCellValue(grdDetails.Columns(Me.PONUMBER).Index, irow), "")
		End With

		Return tdr

	End Function
	''' <summary>
	''' Takes effect only while the district combo is editable. It updates the current district, its
	''' name label and the vendor display's district together, and swallows errors.
	''' </summary>
	Private Sub cmbDistrict_SelectionChangeCommitted(ByVal sender As Object, ByVal e As EventArgs) Handles cmbDistrict.SelectionChangeCommitted
		Try
			If Me.cmbDistrict.Editable = False Then Exit Sub
			Dim sdist As String = modGlobal.GetSelectedListItemTagString(cmbDistrict)
			CurrDist = sdist
			Me.qlDistrictName.Text = GetDistrictName(sdist)
			Me.UcVendorDisplay1.DiNo = sdist

		Catch ex As Exception
		End Try

	End Sub

	Private Sub ClearAccounts()
		Me.grdDetails.Rows.Clear()
		RenumberLines()
	End Sub

	''' <summary>
	''' Refuses to add a row once the grid holds 80, posting a status message.
	''' </summary>
	Private Sub AddAccountRow()
		With grdDetails
			If .RowCount >= 80 Then
				DisplayStatus("Cannot add more than 80 rows")
				Return
			End If
			.AddRow()
			RenumberLines()

		End With


	End Sub

	Private Sub RemoveSelectedAccountRow()
		Try
			With grdDetails
				If .CurrentCell Is Nothing Then Exit Sub
				.RemoveRow(.CurrentCell.RowIndex)
				RenumberLines()
			End With

		Catch ex As Exception

		End Try

	End Sub

	''' <summary>
	''' Gives row headers 1-based numbers. Any row beyond the 80th gets a blank header and is made
	''' read-only, so such rows can't be edited.
	''' </summary>
	Private Sub RenumberLines()
		Try

			With grdDetails
				For i As Integer = 0 To .Rows.Count - 1
					If i < 80 Then
						.Rows(i).HeaderCell.Value = (i + 1).ToString
						.Rows(i).ReadOnly = False
					Else
						.Rows(i).HeaderCell.Value = ""
						.Rows(i).ReadOnly = True
					End If
				Next
			End With

		Catch ex As Exception

		End Try

	End Sub

	''' <summary>
	''' Closes the form only when SaveData reports success.
	''' </summary>
	Private Sub SaveAndReturn()
		Try

			If Me.SaveData() = True Then Me.Close()
		Catch ex As Exception
		End Try

	End Sub

	''' <summary>
	''' Saves without closing, ignoring the result.
	''' </summary>
	Private Sub SaveAndStay()
		Try

			Dim dum As Boolean = SaveData()
		Catch ex As Exception
		End Try
	End Sub

#End Region
	''' <summary>
	''' Sends the warrant, account and address records as they stand, so GetAccounts must have
	''' filled them first. The outcome is kept in _AddSucceeded.
	''' </summary>
	Private Sub AddWarrant()
		_AddSucceeded = WarrantManager.AddHANDWarrant(EntryPoint._MySocketProxy, _tempWarrantRecord, _tempAccountsRecords, _tempHandWarrantAddressRecord)
	End Sub
	''' <summary>
	''' Editing controls are reused, so each handler is removed before it is added, which stops it
	''' from firing twice; removing a handler that is not attached does nothing. Account class
	''' editors get the validating handler, and combo editors get the selection handler only in the
	''' use-tax flag column.
	''' </summary>
	Private Sub grdDetails_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles grdDetails.EditingControlShowing

		Dim tSafeSender As TELTANORAccountClassEditingControl = TryCast(e.Control, TELTANORAccountClassEditingControl)
		Dim tAccountClass As TELTANORAccountClass

		If tSafeSender IsNot Nothing Then

			tAccountClass = tSafeSender
			If tAccountClass IsNot Nothing Then

				Try

					RemoveHandler tAccountClass.Validating, AddressOf HandleAccountClassCellValidating

				Catch OException As Exception

				End Try
				Try

					AddHandler tAccountClass.Validating, AddressOf HandleAccountClassCellValidating
				Catch OException As Exception

				End Try

			End If


		Else

			Dim cb As DataGridViewComboBoxEditingControl = TryCast(e.Control, DataGridViewComboBoxEditingControl)

			If cb IsNot Nothing AndAlso e.Control.Parent IsNot Nothing AndAlso grdDetails.CurrentCell IsNot Nothing Then

				Dim mcol As Integer = grdDetails.CurrentCell.ColumnIndex
				Dim mrow As Integer = grdDetails.CurrentCell.RowIndex

				If mcol = grdDetails.Columns(Me.UTFLAG).Index Then
					Try

						RemoveHandler cb.SelectedIndexChanged, AddressOf HandleComboBox_SelectedIndexChanged
					Catch ex As Exception

					End Try


					Try

						AddHandler cb.SelectedIndexChanged, AddressOf HandleComboBox_SelectedIndexChanged
					Catch ex As Exception

					End Try

				End If

			End If
		End If

	End Sub
	''' <summary>
	''' Runs only when Mode is not 0 and the editor is in pseudo mode with text. It resolves the
	''' pseudo-code on the server. An empty result shows a message and keeps the editing row in
	''' _CurrentGridRow; otherwise that field is -1. On success the formatted account is written to
	''' column index 1 of the row and the editor is switched to account mode.
	''' </summary>
	Private Sub HandleAccountClassCellValidating(ByVal sender As Object, ByVal e As CancelEventArgs)
		If Mode <> 0 Then


			Dim tSafeSender As TELTANORAccountClassEditingControl = TryCast(sender, TELTANORAccountClassEditingControl)

			If tSafeSender IsNot Nothing AndAlso tSafeSender.PseudoMode = True Then
				Dim tText As String = Trim(tSafeSender.Text)
				If Not String.IsNullOrEmpty(tText) Then

					'Call a pseudo code resolution service to resolve the comma delimited pseudo-code string into a true acct class
					Dim tResolvedList As String = GlobalServerCalls.GetResolvedAcctClassFromPseudoCode(EntryPoint._MySocketProxy, TELTANORClass.UserDiNo, TELTANORClass.UserYear, tText)

					'If pseudo code resolution failed, let the user know and leave the cursor in the editing cell.
					'Otherwise, replace control with an account class control in acct class mode in order to
					'present the new resolved set of acct classes to the user
					_CurrentGridRow = -1
					If String.IsNullOrEmpty(tResolvedList) Then

						Dim tResourceReportMessage As String = "That pseudo-code could not be resolved"
						MsgBox(tResourceReportMessage, MsgBoxStyle.Critical, "Pseudo code resolution failed")
						Try
							_CurrentGridRow = tSafeSender.EditingControlRowIndex
						Catch ex As Exception

						End Try

					Else

						Dim tformattedCode As String = qacAccount.FormatAcct(tResolvedList)
						If Not String.IsNullOrEmpty(tformattedCode) Then
							Dim tCurrentRow As Integer = tSafeSender.EditingControlRowIndex
							tSafeSender.ToggleAccountMode()
							Me.grdDetails.SetCellValue(1, tCurrentRow, tformattedCode)

						End If

					End If

				End If

			End If
		End If


	End Sub
	''' <summary>
	''' The current cell is taken before EndEdit commits the new flag. The row's use tax and the
	''' form totals are then recomputed only for the use-tax flag column.
	''' </summary>
	Private Sub HandleComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

		If TypeOf sender Is ComboBox Then

			If grdDetails.CurrentCell Is Nothing Then Exit Sub
			Dim mcol As Integer = grdDetails.CurrentCell.ColumnIndex
			Dim mrow As Integer = grdDetails.CurrentCell.RowIndex
			grdDetails.EndEdit()
			If mcol = grdDetails.Columns(Me.UTFLAG).Index Then
				'9/16.2019 - added ComputeUTaxAmount routine for grid
				ComputeUTaxAmount(mrow)
				UpdatePaymentTotal()

			End If
		End If


	End Sub

	Private Sub grdDetails_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles grdDetails.KeyUp
	End Sub

	''' <summary>
	''' For editable rows whose account is blank, SetAccountQ is called for that row. Read-only rows
	''' beyond the 80th are skipped, and errors are swallowed.
	''' </summary>
	Private Sub grdDetails_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdDetails.RowEnter
		With grdDetails
			Try

				If .Rows(e.RowIndex).ReadOnly Then Exit Sub

				If Trim(Format(.GetCellValue(.Columns(Me.ACCTNUM).Index, e.RowIndex), "")) = "" Then
					SetAccountQ(e.RowIndex)

				End If
			Catch ex As Exception

			End Try

		End With

	End Sub
End Class
