Imports System.Reflection
Imports System.Windows.Forms
Imports TELTANORSystem.TELTANORNetBase
Imports NORVELOR

''' <summary>
''' AP warrants (node WARAPC): the search (F7) with the search control's checks, the detail
''' screen's address (F3) and account lines (F5), and the cancel (F1) with its rules (status gating,
''' date in the warrant's fiscal year via F20). Seed data: warrants.apy.txt, warrantaddr.apy.txt,
''' apyaccounts.txt, fiscal.txt.
''' </summary>
Public Class ApWarrantTests

    Public Sub New()
        TestServer.EnsureStarted()
    End Sub

    ''' <summary>An APY search of district 05, year 26 over a number range, all statuses.</summary>
    Private Shared Function Search(from As String, [to] As String, Optional status As String = "A") As WarrantManager.WarrantRecords
        Return WarrantManager.SearchWarrants(EntryPoint._MySocketProxy,
            New WarrantManager.WarrantSearchParms("APY", "05", "26", from, [to], Nothing, Nothing, status, Space(9), " "))
    End Function

    <Fact>
    Public Sub SearchFindsSeededWarrantsAndCancelShowsInLaterSearch()
        Dim found = Search("00100101", "00100109")
        Assert.Equal({"00100101", "00100102", "00100103", "00100104", "00100105", "00100106", "00100107", "00100108", "00100109"},
                     found.Warrants.Select(Function(w) w.Value.No).ToArray())
        Dim warrant = found.Warrants.Single(Function(w) w.Value.No = "00100107").Value
        Assert.Equal("O", warrant.Status)
        Assert.Equal(455.0, warrant.Amount)
        Assert.Equal("LAKESIDE PRINTING CO", Trim(warrant.Name))

        ' The detail screen's look-ups: remit address and account lines (oldest first).
        Dim addr = WarrantManager.GetD_WARRANT_ADDR(EntryPoint._MySocketProxy, New WarrantManager.D_WARRANT_ADDRESSSearchParms("05", "26", "00100101"))
        Assert.Equal("01", addr.Value.VeAddrNo)
        Assert.Equal("CHICAGO", Trim(addr.Value.VeCity))
        Dim lines = WarrantManager.GetAPYAccounts(EntryPoint._MySocketProxy, New WarrantManager.APYAccountsSearchParms("05", "26", "00100101"))
        Assert.Equal({"0100000111010004300001", "0100000111010004200001"}, lines.APYAccounts.Select(Function(l) Trim(l.Value.Acctclass)).ToArray())
        Assert.Equal(125.5, lines.APYAccounts.Sum(Function(l) l.Value.Amount), 2)

        Dim result = WarrantManager.CancelWarrant(EntryPoint._MySocketProxy, New WarrantManager.CancelWarrantParms With {
            .Dist = "05", .FY = "26", .WarrantNo = "00100107", .CancelDate = #3/2/2026#, .CancelDesc = "LOST BY VENDOR",
            .LogonDist = "05", .LogonYear = "2026"})
        Assert.True(result.IsOK, result.ToString())
        Assert.Equal("Warrant successfully cancelled", result.ToString())

        warrant = Search("00100107", "00100107").Warrants.Single().Value
        Assert.Equal("C", warrant.Status)
        Assert.Equal(#3/2/2026#, warrant.DateStamp)
        Assert.Equal("LOST BY VENDOR", Trim(warrant.Desc))
        Assert.Null(Search("00100107", "00100107", "O"))
    End Sub

    <Fact>
    Public Sub SearchControlRefusesBadCriteriaWithTheCodesMessages()
        Dim search As ucWarrantSearch = NewSearchControl()
        Dim status As Func(Of String) = Function() EntryPoint._mainForm.tslStatus.Text

        search.txtWarrantFrom.Text = "00100105"
        search.txtWarrantTo.Text = "00100101"
        search.PerformSearch()
        Assert.Equal("'Warrant from' value should be less/equal to 'Warrant to'", status())

        search.txtWarrantFrom.Text = ""
        search.PerformSearch()
        Assert.Equal("Please enter the 'Warrant from' value", status())

        search.txtWarrantTo.Text = ""
        search.qdtStartDate.Value = #2/1/2026#
        search.qdtEndDate.Value = #1/1/2026#
        search.PerformSearch()
        Assert.Equal("'Date from' value should be less/equal to 'Date to'", status())
        ' With no end date the search covers the start date alone (none paid on 2/4/2026).
        search.qdtStartDate.Value = #2/4/2026#
        search.qdtEndDate.ClearDate()
        search.PerformSearch()
        Assert.Equal("No warrant records found", status())

        search.qdtStartDate.ClearDate()
        search.qdtEndDate.ClearDate()
        modGlobal.SelectItemByTag(search.cmbDistrict, "  ")
        search.PerformSearch()
        Assert.Equal("A search in all districts or all years must be limited by warrant number (individual or range)", status())

        ' District 00 forces status V and finds the voided numbers.
        modGlobal.SelectItemByTag(search.cmbDistrict, "00")
        Assert.Equal("V", modGlobal.GetSelectedListItemTag(search.cmbStatus))
        search.txtWarrantFrom.Text = "00100150"
        search.PerformSearch()
        Assert.Equal("1 warrant record found", status())
        Assert.Equal("V", search.grdSearchResults.Rows(0).Cells(search.colStatus.Index).Value)
    End Sub

    <Fact>
    Public Sub CancelIsGatedByStatusAndTheWarrantsFiscalYear()
        ' The detail screen offers the cancel only for O/S (or V with a date paid) on a writable node.
        Dim node As New LinkNode("WARAPC", "WARAPC - AP Warrants", "AP Warrants", "WARAPC", LinkNode.LinkNodeType.TaskNode) With {.Writable = True}
        GetType(frmMain).GetField("_selectedNode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(EntryPoint._mainForm, node)
        For Each c In {New With {.No = "00100102", .CanCancel = True}, New With {.No = "00100104", .CanCancel = True},
                       New With {.No = "00100108", .CanCancel = True}, New With {.No = "00100103", .CanCancel = False},
                       New With {.No = "00100105", .CanCancel = False}}
            Dim rec = Search(c.No, c.No).Warrants.Single()
            Using form As New frmWARAPC(Nothing, "05", "26", rec)
                form.DisplayData()
                Assert.True(c.CanCancel = form.tsbCancelWarrant.Enabled, c.No)
            End Using
        Next

        ' The dialog's rule: the date must be inside the warrant's fiscal year (F20: 07/01/2025 - 06/30/2026).
        Assert.True(modGlobal.IsDateInFiscalYear("26", #6/30/2026#))
        Assert.False(modGlobal.IsDateInFiscalYear("26", #7/1/2026#))
        Assert.False(modGlobal.IsDateInFiscalYear("2026", #6/30/2025#))

        ' The server refuses a warrant that is not outstanding and a date outside the year, with the reason.
        Dim refused = WarrantManager.CancelWarrant(EntryPoint._MySocketProxy, New WarrantManager.CancelWarrantParms With {
            .Dist = "05", .FY = "26", .WarrantNo = "00100103", .CancelDate = #3/2/2026#, .CancelDesc = "AGAIN", .LogonDist = "05", .LogonYear = "2026"})
        Assert.False(refused.IsOK)
        Assert.Equal("Failed to cancel warrant. (Warrant 00100103 has status C and cannot be cancelled)", refused.ToString())
        refused = WarrantManager.CancelWarrant(EntryPoint._MySocketProxy, New WarrantManager.CancelWarrantParms With {
            .Dist = "05", .FY = "26", .WarrantNo = "00100102", .CancelDate = #7/2/2026#, .CancelDesc = "LATE", .LogonDist = "05", .LogonYear = "2026"})
        Assert.False(refused.IsOK)
        Assert.Contains("not in fiscal year 26", refused.Msg)
        Assert.Equal("O", Search("00100102", "00100102").Warrants.Single().Value.Status)
    End Sub

    ''' <summary>
    ''' The AP warrant search control as the main window shows it: district master file and user
    ''' security loaded first (EntryPoint.main and frmMain_Load do this in the program).
    ''' </summary>
    Friend Shared Function NewSearchControl() As ucWarrantSearch
        TestServer.LoadSecurityAndDistricts()
        Dim search As New ucWarrantSearch()
        Dim host As New Form()
        host.Controls.Add(search)
        host.CreateControl()
        search.CreateControl()
        modGlobal.SelectItemByTag(search.cmbDistrict, "05")
        Return search
    End Function

End Class
