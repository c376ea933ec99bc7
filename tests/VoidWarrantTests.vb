Imports System.Windows.Forms
Imports NORVELOR

''' <summary>
''' Void warrants (node WRVOID): verify (F12) and void (F11) of a warrant range for the
''' logon fiscal year; voided numbers are found by the AP warrant search of district 00, status V.
''' The ranges used here (0095xxxx) are seeded by nobody.
''' </summary>
Public Class VoidWarrantTests

    Public Sub New()
        TestServer.EnsureStarted()
    End Sub

    <Fact>
    Public Sub FreeRangeVerifiesVoidsAndIsFoundAsVoided()
        Dim verify = WarrantManager.VerifyWarrant(EntryPoint._MySocketProxy,
            New WarrantManager.VerifyWarrantParms With {.FY = "26", .WarrantFrom = "950001", .WarrantTo = "950003"})
        Assert.False(verify.WarrantFound)
        Assert.Equal("OK to void warrants", verify.ToString())

        Dim parms As New WarrantManager.VoidWarrantParms With {.FY = "26", .WarrantFrom = "950001", .WarrantTo = "950003", .VoidDate = #5/20/2026#}
        Dim voided = WarrantManager.VoidWarrant(EntryPoint._MySocketProxy, parms)
        Assert.True(voided.IsOK)
        Assert.Equal("3 Warrants successfully voided", voided.AsString(parms.Count))

        Dim found = WarrantManager.SearchWarrants(EntryPoint._MySocketProxy,
            New WarrantManager.WarrantSearchParms("APY", "00", "26", "00950001", "00950003", Nothing, Nothing, "V", Space(9), " "))
        Assert.Equal({"00950001", "00950002", "00950003"}, found.Warrants.Select(Function(w) w.Value.No).ToArray())
        Assert.All(found.Warrants, Sub(w)
                                       Assert.Equal("00", w.Value.DiNo)
                                       Assert.Equal("V", w.Value.Status)
                                       Assert.Equal(#5/20/2026#, w.Value.DateStamp)
                                   End Sub)

        ' Voided once, the range is in use.
        Assert.True(WarrantManager.VerifyWarrant(EntryPoint._MySocketProxy,
            New WarrantManager.VerifyWarrantParms With {.FY = "26", .WarrantFrom = "950003", .WarrantTo = "950004"}).WarrantFound)
    End Sub

    <Fact>
    Public Sub RangeOverAnExistingWarrantIsRefusedWithTheServersReason()
        Dim verify = WarrantManager.VerifyWarrant(EntryPoint._MySocketProxy,
            New WarrantManager.VerifyWarrantParms With {.FY = "26", .WarrantFrom = "100100", .WarrantTo = "100102"})
        Assert.True(verify.WarrantFound)
        Assert.Equal("Cannot void warrants.  Warrant(s) 00100101, 00100102 already exist in fiscal year 26", verify.ToString())

        ' The void itself refuses the same range, and a void date outside the fiscal year.
        Dim voided = WarrantManager.VoidWarrant(EntryPoint._MySocketProxy,
            New WarrantManager.VoidWarrantParms With {.FY = "26", .WarrantFrom = "100100", .WarrantTo = "100102", .VoidDate = #5/20/2026#})
        Assert.False(voided.IsOK)
        Assert.Contains("00100101, 00100102", voided.Msg)
        voided = WarrantManager.VoidWarrant(EntryPoint._MySocketProxy,
            New WarrantManager.VoidWarrantParms With {.FY = "26", .WarrantFrom = "950101", .WarrantTo = "950101", .VoidDate = #7/2/2026#})
        Assert.Equal("Failed to void warrants. (Void date 070226 is not in fiscal year 26)", voided.AsString(1))
    End Sub

    <Fact>
    Public Sub ScreenChecksItsInputsAndVoidsOnlyAfterVerify()
        Dim node As New LinkNode("WRVOID", "WRVOID - Void Warrants", "Void Warrants", "WRVOID", LinkNode.LinkNodeType.TaskNode) With {.Writable = True}
        Using form As New frmWRVOID(EntryPoint._mainForm, node)
            Dim status As Func(Of String) = Function() form.SSManager.MessagePanel.Text
            Assert.True(form.tsbVoidWarrants.Enabled)

            Assert.False(form.SaveData(True))
            Assert.Equal("Please enter the 'Warrant From'", status())

            form.qtbWarrantFrom.Text = "950210"
            form.qtbWarrantTo.Text = "950200"
            Assert.False(form.SaveData(True))
            Assert.Equal("'Warrant To' cannot be less than 'Warrant From'", status())

            ' Blank "to" = "from"; voiding needs a void date in the logon fiscal year.
            form.qtbWarrantTo.Text = ""
            Assert.False(form.SaveData(False))
            Assert.Equal("00950210", form.qtbWarrantTo.Text)
            Assert.Equal("Please enter the 'Void date'", status())
            form.qdtVoidDate.Value = #8/1/2026#
            Assert.False(form.SaveData(False))
            Assert.Equal("The Void date must be in the fiscal year", status())

            form.qdtVoidDate.Value = #8/1/2025#
            Assert.True(form.SaveData(False))
            Assert.Equal("1 Warrant successfully voided", status())
        End Using

        ' A node without write access opens the screen in inquiry mode: verify only.
        Using form As New frmWRVOID(EntryPoint._mainForm, New LinkNode("WRVOID", "WRVOID", "Void Warrants", "WRVOID", LinkNode.LinkNodeType.TaskNode))
            Assert.False(form.tsbVoidWarrants.Enabled)
        End Using
    End Sub

End Class
