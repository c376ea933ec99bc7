' Stand-in for the HR server's answers to the framework's own look-ups: the retirement reporting-period
' control record (MTransCtl) and the statutory-deduction profiles of a district (W4Manager).
Imports TELTANORSystem.Databases

Public Module NetBaseRequests

    ''' <summary>
    ''' MTransCtl.GetRecords: data year a4 + month n2 + system a4 → 03 with one M_TRANS_CTL record
    ''' from mtransctl.txt (Year|Month|System|Status), 04 when the period is not established.
    ''' </summary>
    <Request("HRE", "RETMTC", "10", "01")>
    Public Function TransCtl(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(10)
        SyncLock DataStore.Lock
            Dim row = DataStore.Table("mtransctl").FirstOrDefault(Function(r) r("Year") = data.Substring(0, 4) AndAlso
                                                                           r("Month") = data.Substring(4, 2) AndAlso
                                                                           r("System") = data.Substring(6, 4).Trim())
            If row Is Nothing Then Return {Reply(req, "04", "Reporting period not established")}
            Dim rec As New RETSYS.M_TRANS_CTL With {.MtcYear = CInt(row("Year")), .MtcMonth = CInt(row("Month")), .MtcSystem = row("System"), .MtcStatus = row("Status")}
            Return {Reply(req, "03", "", rec.AsString(conn.ServerDataType))}
        End SyncLock
    End Function

    ''' <summary>
    ''' W4Manager.GetLinkedStatDedProfiles: data district n2 + year n4 → 03 with records code a6 +
    ''' name a30 from statdedprofiles.txt (DiNo|YrNo|Code|Name), 04 when there are none.
    ''' </summary>
    <Request("HRE", "STATDED", "12", "30")>
    Public Function StatDedProfiles(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(6)
        Return RowsReply(req, "statdedprofiles", Function(x) x("DiNo") = Xds.Dist2(data.Substring(0, 2)) AndAlso x("YrNo") = Xds.Yr2(data.Substring(2, 4)),
                         Function(r) Fixed(r("Code"), 6) & Fixed(r("Name"), 30),
                         "No statutory deduction profiles")
    End Function

End Module
