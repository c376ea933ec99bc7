Imports System.Reflection
Imports System.Windows.Forms
Imports TELTANORSystem.Databases
Imports TELTANORSystem.TELTANORNetBase
Imports NORVELOR
Imports WarrantServer

''' <summary>
''' AP hand warrants (node WARAPH): add (F10), search (F9), delete (F4), and the rules of the
''' hand-warrant screen frmWARAPH (duplicate number, vendor, amounts and the program option WARAPH
''' (F25), use tax from PXENCM (F25) and the vendor's rates (F26)). Seed data: warrants.hand.txt,
''' vendors.txt, programoptions.txt; this class adds and deletes only numbers 0079xxxx.
''' </summary>
Public Class HandWarrantTests

    Public Sub New()
        TestServer.EnsureStarted()
    End Sub

    ''' <summary>An APY hand-warrant search of district 05, year 26 for one number, all statuses.</summary>
    Private Shared Function Search(no As String) As WarrantManager.WarrantRecords
        Return WarrantManager.SearchHANDWarrants(EntryPoint._MySocketProxy,
            New WarrantManager.HANDWarrantSearchParms("APY", "05", "26", no, no, Nothing, Nothing, "A"))
    End Function

    Private Shared Function Line(acct As String, payment As String, desc As String) As WarrantManager.AddHandWarrantAccount
        Return New WarrantManager.AddHandWarrantAccount With {.AcctClass = acct, .Payment = payment, .Description = desc,
            .LiabFlag = "N", .Ten99Flag = "7", .UTFlag = "N", .UTAmt = "0"}
    End Function

    <Fact>
    Public Sub AddedHandWarrantIsFoundThenDeleted()
        Dim header As New WarrantManager.WarrantRecord()
        header.Value = New GLDSYS.WARRANT("") With {.No = "00790001", .DiNo = "05", .YrNo = "26", .DatePaid = #3/16/2026#,
            .Desc = "WORKSHOP FEES", .VeNo = "000103", .Name = "BRIGHT PATH CONSULTING LLC", .Status = "O", .Amount = 1250.5,
            .ReissueNo = "00000000", .Ssn = "000000000"}
        Dim lines = {Line("0100000000072005800000", "1000.00", "WORKSHOP MARCH"), Line("0100000111010004300001", "250.5", "MATERIALS")}
        Dim address As New WarrantManager.AddHANDWarrantAddressRecord With {.VendorAddressNo = "02"}
        Assert.True(WarrantManager.AddHANDWarrant(EntryPoint._MySocketProxy, header, lines, address))

        Dim found = Search("00790001").Warrants.Single().Value
        Assert.Equal({"O", "WORKSHOP FEES", "000103"}, {found.Status, Trim(found.Desc), found.VeNo})
        Assert.Equal(1250.5, found.Amount)
        ' The server built the warrant address from the vendor's additional address 02.
        Dim addr = WarrantManager.GetD_WARRANT_ADDR(EntryPoint._MySocketProxy, New WarrantManager.D_WARRANT_ADDRESSSearchParms("05", "26", "00790001"))
        Assert.Equal({"02", "455 CEDAR ST FL 5"}, {addr.Value.VeAddrNo, Trim(addr.Value.VeAddr1)})
        Dim stored = WarrantManager.GetAPYAccounts(EntryPoint._MySocketProxy, New WarrantManager.APYAccountsSearchParms("05", "26", "00790001"))
        Assert.Equal({"0100000000072005800000", "0100000111010004300001"}, stored.APYAccounts.Select(Function(l) Trim(l.Value.Acctclass)).ToArray())
        Assert.Equal({1000.0, 250.5}, stored.APYAccounts.Select(Function(l) l.Value.Amount).ToArray())

        ' A number already stored is refused with the server's reason.
        Assert.False(WarrantManager.AddHANDWarrant(EntryPoint._MySocketProxy, header, lines, address))
        Assert.Equal("Warrant 00790001 already exists", WarrantManager._AddWarrantsFailedReason)

        Dim delete As New WarrantManager.DeleteHandWarrantParms With {.WarrantNo = "00790001", .DiNo = "05", .Year4 = "2026"}
        Dim deleted = WarrantManager.DeleteWarrant(EntryPoint._MySocketProxy, delete)
        Assert.True(deleted.IsOK, deleted.ToString())
        found = Search("00790001").Warrants.Single().Value
        Assert.Equal({"D", "DELETED"}, {found.Status, Trim(found.Desc)})
        Assert.Equal(Today, found.DateStamp)
        ' A deleted warrant is permanent.
        Assert.False(WarrantManager.DeleteWarrant(EntryPoint._MySocketProxy, delete).IsOK)
    End Sub

    <Fact>
    Public Sub SearchByDatePaidAloneThenDeleteTakesTheWarrantsOwnDistrict()
        Dim header As New WarrantManager.WarrantRecord()
        header.Value = New GLDSYS.WARRANT("") With {.No = "00790003", .DiNo = "05", .YrNo = "26", .DatePaid = #3/18/2026#,
            .Desc = "FIELD TRIP", .VeNo = "000103", .Name = "BRIGHT PATH CONSULTING LLC", .Status = "O", .Amount = 90,
            .ReissueNo = "00000000", .Ssn = "000000000"}
        For Each no In {"00790003", "00790004"}
            header.Value.No = no
            Assert.True(WarrantManager.AddHANDWarrant(EntryPoint._MySocketProxy, header, {Line("0100000111010004300001", "90.00", "BUS")},
                                                      New WarrantManager.AddHANDWarrantAddressRecord With {.VendorAddressNo = "00"}))
        Next
        TestServer.LoadSecurityAndDistricts()
        Dim panel As New ucHandWarrantSearch()
        Dim host As New Form()
        host.Controls.Add(panel)
        host.CreateControl()
        panel.CreateControl()
        Dim status As Func(Of String) = Function() EntryPoint._mainForm.tslStatus.Text

        ' The logon year is preselected, and a date paid with no end date finds that day.
        modGlobal.SelectItemByTag(panel.cmbDistrict, "05")
        panel.qdtStartDate.Value = #3/18/2026#
        panel.PerformSearch()
        Assert.Equal("2 warrant records found", status())
        ' The delete goes to the warrant's district, whatever the district box now shows.
        panel.grdSearchResults.Rows(0).Selected = True
        modGlobal.SelectItemByTag(panel.cmbDistrict, "01")
        panel.DeleteSelectedWarrant()
        Assert.Equal("Warrant successfully deleted", status())
        Assert.Equal("D", Search("00790003").Warrants.Single().Value.Status)
    End Sub

    ''' <summary>
    ''' A blank hand-warrant screen in add mode (as the search control's Add opens it) on a writable
    ''' WARAPH node, with date paid, description and one account line filled in.
    ''' </summary>
    Private Shared Function NewAddForm() As frmWARAPH
        Dim node As New LinkNode("WARAPH", "WARAPH - AP Hand Warrants", "AP Hand Warrants", "WARAPH", LinkNode.LinkNodeType.TaskNode) With {.Writable = True}
        GetType(frmMain).GetField("_selectedNode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(EntryPoint._mainForm, node)
        ' District master file and user security, as EntryPoint.main loads them.
        TestServer.LoadSecurityAndDistricts()
        Dim form As New frmWARAPH(Nothing, "05", "2026", Nothing)
        form.DisplayData()
        form.txtWarrantNo.Text = "00790002"
        form.qdpDatePaid.Value = #3/2/2026#
        form.txtActionDesc.Text = "BUS PARTS"
        form.grdDetails.AddRow()
        SetLine(form, 0, "0100000111010004300001", "$ 400.00")
        Return form
    End Function

    Private Shared Sub SetLine(form As frmWARAPH, row As Integer, acct As String, payment As String)
        form.grdDetails.SetCellValue("colAcctNumber", row, form.qacAccount.FormatAcct(acct))
        form.grdDetails.SetCellValue("colPayment", row, payment)
    End Sub

    ''' <summary>GetData + ValidateData as SaveData runs them; the status line's message.</summary>
    Private Shared Function Validate(form As frmWARAPH) As String
        form.GetData()
        Dim ok As Boolean = form.ValidateData()
        Return If(ok, "valid", form.SSManager.MessagePanel.Text)
    End Function

    <Fact>
    Public Sub SaveIsRefusedForDuplicateNumberMissingVendorAndZeroAmount()
        Using form As frmWARAPH = NewAddForm()
            Assert.Equal("Vendor required", Validate(form))
            form.UcVendorDisplay1.VendorNumber = "104"
            Assert.Equal("SIERRA BUS SERVICE", form.UcVendorDisplay1.VendorNameWithoutAddress())
            Assert.Equal("valid", Validate(form))

            form.txtWarrantNo.Text = "00600001"
            Assert.Equal("Warrant Number 00600001 already exists", Validate(form))
            form.txtWarrantNo.Text = "00790002"

            SetLine(form, 0, "0100000111010004300001", "$ 0.00")
            Assert.Equal("An amount is required in line 1", Validate(form))

            ' An inactive account beside a valid line saves nothing.
            SetLine(form, 0, "0100000111010004300001", "$ 400.00")
            form.grdDetails.AddRow()
            SetLine(form, 1, "0165000500111104400001", "$ 10.00")
            Assert.Equal("At least one valid account line is required", Validate(form))
        End Using
    End Sub

    <Fact>
    Public Sub AccountCellChecksTheAccountTypedInIt()
        Using form As frmWARAPH = NewAddForm()
            form.Show()
            Dim grid = form.grdDetails
            ' An inactive account typed over the valid one holds the cell with the account's message.
            grid.Focus()
            grid.CurrentCell = grid.Rows(0).Cells("colAcctNumber")
            grid.BeginEdit(True)
            grid.EditingControl.Text = form.qacAccount.FormatAcct("0165000500111104400001")
            grid.CurrentCell = grid.Rows(0).Cells("colPayment")
            Assert.Equal("colAcctNumber", grid.CurrentCell.OwningColumn.Name)
            Assert.StartsWith("Account in Line 1 is not valid:", form.SSManager.MessagePanel.Text)
            ' A valid one typed over it lets the cell go.
            grid.EditingControl.Text = form.qacAccount.FormatAcct("0100000111010004200001")
            grid.CurrentCell = grid.Rows(0).Cells("colPayment")
            Assert.Equal(form.qacAccount.FormatAcct("0100000111010004200001"), grid.GetCellValue("colAcctNumber", 0))
        End Using
        ' The check request ends with the check flag its caller chose ("B", the CO record).
        Assert.EndsWith("B", New GlobalServerCalls.AdditionalAcctClassValidationRequestBuffer("05", "26", "HW", "0100000111010004200001",
            GlobalServerCalls.AdditionalAcctClassValidationRequestBuffer.CheckFlagEnum.CheckCoRecord).ToString())
    End Sub

    <Fact>
    Public Sub LookupLeftWithoutAnAccountIsNoLongerAwaitedOnceTheFormCloses()
        Using form As frmWARAPH = NewAddForm()
            form.Show()
            Dim grid = form.grdDetails
            Dim lookUp = Sub()
                             grid.CurrentCell = grid.Rows(0).Cells("colAcctLookup")
                             GetType(frmWARAPH).GetMethod("grdDetails_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {grid, New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, 0)})
                         End Sub
            lookUp()
            Assert.True(form.BackgroundWorker1.IsBusy)
            GLLookupWrapper.CloseLookup()
            form.Hide()
            Assert.True(TestServer.PumpUntil(Function() Not form.BackgroundWorker1.IsBusy, 5))
            ' Shown again, the next lookup is awaited again.
            form.Show()
            lookUp()
            Assert.True(form.BackgroundWorker1.IsBusy)
            GLLookupWrapper.CloseLookup()
        End Using
    End Sub

    <Fact>
    Public Sub NegativeAmountNeedsTheProgramOption()
        Using form As frmWARAPH = NewAddForm()
            form.UcVendorDisplay1.VendorNumber = "104"
            SetLine(form, 0, "0100000111010004300001", "-40.00")
            Assert.Equal("An amount greater than zero is required in line 1", Validate(form))
        End Using

        ' Program option WARAPH of the logon district with "Y" first allows negative amounts.
        Dim optionRow As Dictionary(Of String, String)
        SyncLock DataStore.Lock
            optionRow = DataStore.Table("programoptions").Single(Function(r) r("DiNo") = "05" AndAlso r("ProgramName") = "WARAPH")
            optionRow("Data") = "Y"
        End SyncLock
        Try
            Using form As frmWARAPH = NewAddForm()
                form.UcVendorDisplay1.VendorNumber = "104"
                SetLine(form, 0, "0100000111010004300001", "-40.00")
                Assert.Equal("valid", Validate(form))
            End Using
        Finally
            SyncLock DataStore.Lock
                optionRow("Data") = "N"
            End SyncLock
        End Try
    End Sub

    <Fact>
    Public Sub UseTaxComesFromTheDistrictRateAndTheVendorsLineRates()
        ' The use-tax cell reads the payment as shown ("$ 400.00"), a number in the program's home
        ' culture (en-US), not in the invariant culture a C locale gives.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            UseTaxOfTheFormsLines()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    Private Shared Sub UseTaxOfTheFormsLines()
        Using form As frmWARAPH = NewAddForm()
            ' Y = the district's PXENCM rate (7.25 %); 1 and 2 = the vendor's own rates.
            form.UcVendorDisplay1.VendorNumber = "104"
            Dim flags = DirectCast(form.grdDetails.Columns("colUTFlag"), DataGridViewComboBoxColumn).Items.Cast(Of Object).Select(Function(i) CStr(i)).ToArray()
            Assert.Equal({"N", "Y - 7.25", "1 - 7.75", "2 - 8.25"}, flags)

            Dim computeRow As MethodInfo = GetType(frmWARAPH).GetMethod("ComputeUTaxAmount", BindingFlags.NonPublic Or BindingFlags.Instance)
            form.grdDetails.SetCellValue("colUTFlag", 0, "1 - 7.75")
            computeRow.Invoke(form, {0})
            Assert.Equal("$ 31.00", form.grdDetails.GetCellValue("colUTAmt", 0))
            form.grdDetails.AddRow()
            SetLine(form, 1, "0100000111010004200001", "$ 200.00")
            form.grdDetails.SetCellValue("colUTFlag", 1, "Y - 7.25")
            computeRow.Invoke(form, {1})
            Assert.Equal("$ 14.50", form.grdDetails.GetCellValue("colUTAmt", 1))
            form.GetData()
            Assert.Equal("$ 45.50", form.txtTotalUseTax.Text)
            Assert.Equal("$ 600.00", form.txtTotalPayment.Text)

            ' A vendor without line rates offers the district rate only.
            form.UcVendorDisplay1.VendorNumber = "101"
            flags = DirectCast(form.grdDetails.Columns("colUTFlag"), DataGridViewComboBoxColumn).Items.Cast(Of Object).Select(Function(i) CStr(i)).ToArray()
            Assert.Equal({"N", "Y - 7.25"}, flags)
        End Using
    End Sub

End Class
