Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Warrant documents (nodes WARAPV, WARPYV): the lists (F21/F22) and the document content (F23/F24)
''' through GlobalServerCalls against the server replacement, and the input checks of the two forms.
''' </summary>
Public Class DocumentTests

    Public Sub New()
        TestServer.EnsureStarted()
    End Sub

    ''' <summary>A stored document as the wire carries it (1 char = 1 byte).</summary>
    Private Shared Function Stored(fileName As String) As Char()
        Dim file As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "documents", fileName)
        ' Decoding with the wire's text encoding turns each byte into one Char, so the file can be
        ' compared directly with FileContents as the reply carries it.
        Return WireFrame.TextEncoding.GetString(IO.File.ReadAllBytes(file)).ToCharArray()
    End Function

    <Fact>
    Public Sub VendorDocumentsListAndViewGivesTheStoredFile()
        Dim socket = NORVELOR.EntryPoint._MySocketProxy
        ' Vendor 245 in district 05 has two documents, and the assertions fix their order as
        ' warrant 00100102 and then 00100107.
        Dim list = NORVELOR.GlobalServerCalls.GetWarrantAPYPDFLists(socket, New NORVELOR.GlobalServerCalls.WarrantAPYPDFListParms With {.District = "05", .Vendor = "245"})
        Assert.Equal({"00100102", "00100107"}, list.Select(Function(d) d.WarrantNumber).ToArray())
        Assert.Equal({"000000101", "000000102"}, list.Select(Function(d) d.DocumentID).ToArray())
        Assert.Equal("01/12/2026", list(1).DocumentDate)
        Assert.Equal("AP warrant with remittance advice", Trim(list(1).DocumentDescription))
        ' Reply fields are fixed width: FileType keeps its trailing space and ViewedCount is four
        ' digits.
        Assert.Equal("PDF ", list(1).FileType)
        Assert.Equal("0002", list(1).ViewedCount)

        ' The view request reuses the DocumentID and WarrantNumber of list entry 1 together with
        ' the owning vendor.
        Dim docs = NORVELOR.GlobalServerCalls.GetWarrantAPYPDFs(socket, New NORVELOR.GlobalServerCalls.WarrantAPYPDFParms With {
                                                                 .District = "05", .DocumentID = list(1).DocumentID, .WarrantNumber = list(1).WarrantNumber, .VendorNumber = "245"})
        Assert.Equal(1, docs.Length)
        Assert.Equal("PDF ", docs(0).FileType)
        Assert.Equal(Stored("apy-00100107.pdf"), docs(0).FileContents)

        ' The view is counted: a later list shows it with the viewer.
        Dim again = NORVELOR.GlobalServerCalls.GetWarrantAPYPDFLists(socket, New NORVELOR.GlobalServerCalls.WarrantAPYPDFListParms With {.District = "05", .WarrantNumber = "100107"})
        ' The single view above raised the count from 0002 to 0003. This list searches by "100107"
        ' without leading zeros and still expects to find warrant 00100107.
        Assert.Equal("0003", again.Single().ViewedCount)
        Assert.Equal("CLERK", Trim(again.Single().RemoteUserID))
        Assert.Equal(Now.ToString("MM/dd/yyyy"), again.Single().DateLastViewed)
    End Sub

    <Fact>
    Public Sub EmployeeListFiltersByDateRangeAndViewGivesTheStoredFile()
        Dim socket = NORVELOR.EntryPoint._MySocketProxy
        ' Paid dates go as CCYYMMDD strings, and this range covers July 2025.
        Dim parms As New NORVELOR.GlobalServerCalls.WarrantPAYPDFListParms With {.District = "05", .EmployeeSSN = "555010001", .FromDatePaid = "20250701", .ToDatePaid = "20250731"}
        Dim list = NORVELOR.GlobalServerCalls.GetWarrantPAYPDFLists(socket, parms)
        Assert.Equal("71050001", list.Single().WarrantNumber)

        parms.FromDatePaid = "20250801"
        parms.ToDatePaid = "20250831"
        ' An empty result comes back as Nothing, and the reason is left in the shared
        ' _GetWarrantPAYPDFListResultErrorMsg field rather than returned.
        Assert.Null(NORVELOR.GlobalServerCalls.GetWarrantPAYPDFLists(socket, parms))
        Assert.Equal("Error:  No Warrant Documents found for criteria selected.", NORVELOR.GlobalServerCalls._GetWarrantPAYPDFListResultErrorMsg)

        ' A warrant-only view (district 00, no SSN) finds the document as well.
        Dim docs = NORVELOR.GlobalServerCalls.GetWarrantPAYPDFs(socket, New NORVELOR.GlobalServerCalls.WarrantPAYPDFParms With {
                                                                 .District = "00", .DocumentID = list(0).DocumentID, .WarrantNumber = list(0).WarrantNumber})
        ' The list from the July search is reused, so this view depends on the first list call
        ' having succeeded.
        Assert.Equal(Stored("pay-71050001.pdf"), docs.Single().FileContents)
    End Sub

    <Fact>
    Public Sub DocumentOfAnotherVendorIsNotFound()
        ' Document 101 belongs to vendor 245, so asking for it as vendor 123 must find nothing
        ' even though the document and warrant numbers match.
        Dim docs = NORVELOR.GlobalServerCalls.GetWarrantAPYPDFs(NORVELOR.EntryPoint._MySocketProxy, New NORVELOR.GlobalServerCalls.WarrantAPYPDFParms With {
                                                                 .District = "05", .DocumentID = "101", .WarrantNumber = "00100102", .VendorNumber = "123"})
        Assert.Null(docs)
        Assert.Equal("Error:  Document not found.", NORVELOR.GlobalServerCalls._GetWarrantAPYPDFResultErrorMsg)
    End Sub

    ''' <summary>The form as the main window opens it from its node, shown (its Load clears the inputs).</summary>
    Private Shared Function Open(Of T As Form)(code As String) As T
        Dim node As New NORVELOR.LinkNode(code, code, code, code, NORVELOR.LinkNode.LinkNodeType.TaskNode)
        ' Requires a constructor whose two parameters accept Nothing and the node. The code string
        ' fills every text argument of the LinkNode.
        Dim f As T = CType(Activator.CreateInstance(GetType(T), New Object() {Nothing, node}), T)
        ' Show runs the form's Load, which clears the inputs, so the test sets every value after
        ' this point.
        f.Show()
        Return f
    End Function

    ''' <summary>Runs the form's Get List and returns its status message.</summary>
    Private Shared Function GetList(form As Form) As String
        ' GetWarrantList and _SSManager are private and reached by reflection, so renaming either
        ' breaks this helper. The status comes from the manager's message panel.
        form.GetType().GetMethod("GetWarrantList", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, Nothing)
        Dim manager = CType(form.GetType().GetField("_SSManager", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), TELTANORStatusStripManager)
        Return manager.MessagePanel.Text
    End Function

    <Fact>
    Public Sub ApyFormChecksVendorWarrantDistrictAndDates()
        ' The district combo and the WRVIEW flags depend on the district master file and the user
        ' security, so both are loaded before the form opens.
        TestServer.LoadSecurityAndDistricts()
        Using f As NORVELOR.frmViewWarrantAPYPdf = Open(Of NORVELOR.frmViewWarrantAPYPdf)("WARAPV")
            ' WRVIEW "1": the first flag lets the AP screen change the district.
            Assert.True(f.cboDistricts.Enabled)
            Assert.Equal("05", f.cboDistricts.Text)
            ' The logon district's index is kept so it can be restored after index 0 is tested,
            ' which the form treats as no district.
            Dim logonDistrict As Integer = f.cboDistricts.SelectedIndex
            Assert.Equal("Either a Vendor number or a Warrant number must be entered.", GetList(f))
            f.qtbSSN.Text = "245"
            f.cboDistricts.SelectedIndex = 0
            Assert.Equal("When searching by Vendor, a district must be entered", GetList(f))
            f.cboDistricts.SelectedIndex = logonDistrict
            ' Setting only the From date triggers the both-or-neither rule, and the next step then
            ' sets To earlier than From.
            f.qdpFrom.Value = New Date(2025, 10, 1)
            Assert.Equal("Both dates or neither date should be entered.", GetList(f))
            f.qdpTo.Value = New Date(2025, 9, 30)
            Assert.Equal("To Date should not be earlier than From Date.", GetList(f))
            f.qdpTo.Value = New Date(2025, 10, 31)
            GetList(f)
            Assert.Equal("00100102", f.qgDocs.Rows(0).Cells("colWarrant").Value)
            f.qdpFrom.Value = New Date(2024, 1, 1)
            f.qdpTo.Value = New Date(2024, 1, 31)
            ' For a range with no documents the grid must be emptied as well; the row count leaves
            ' out the grid's new-row placeholder.
            Assert.Equal("No records found", GetList(f))
            Assert.Equal(0, f.qgDocs.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        End Using
    End Sub

    <Fact>
    Public Sub PayFormChecksSsnWarrantAndDistrict()
        TestServer.LoadSecurityAndDistricts()
        Using f As NORVELOR.frmViewWarrantPAYPdf = Open(Of NORVELOR.frmViewWarrantPAYPdf)("WARPYV")
            ' WRVIEW "1" has no second flag: the payroll screen keeps the logon district.
            Assert.False(f.cboDistricts.Enabled)
            Assert.Equal("Either an SSN or a Warrant number must be entered.", GetList(f))
            f.qtbSSN.Text = "555010001"
            f.cboDistricts.SelectedIndex = 0
            Assert.Equal("When searching by SSN, a district must be entered", GetList(f))
            ' Clearing the SSN makes this a warrant-only search, which the form accepts even with
            ' no district selected.
            f.qtbSSN.Text = ""
            f.qtbWarrant.Text = "71050001"
            GetList(f)
            Assert.Equal("000000201", f.qgDocs.Rows(0).Cells("colDocID").Value)
        End Using
    End Sub

End Class
