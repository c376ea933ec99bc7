' Stand-in for the finance server's vendor master and AP option look-ups (PROTOCOL.md F26 GLD/GLD 50/21
' vendor, F28 GLD/GLD 50/04 additional addresses, F27 GLD/GLD 52/11 hold messages and 1099 codes,
' F29 GLD/AP 10/06 hand-warrant account check, F30 GLD/AP 10/03 CSSF option).
Imports TELTANORSystem.Databases

''' <summary>
''' vendors.txt: DiNo|No|Name|Addr1|Addr2|Addr3|City|State|Zip|Rname|Raddr1|Raddr2|Raddr3|Rcity|Rstate|Rzip|
''' MsgFlag|UTaxRate1|UTaxRate2|UTOb1|UTSo1|UTOb2|UTSo2 (rates in percent);
''' vendoraddresses.txt: DiNo|VeNo|AddrNo|Name|Addr1|Addr2|Addr3|City|State|Zip|Comment|Type;
''' holdmessages.txt: DiNo|YrNo|Security|Codes1099|DefaultMessage|Messages (up to 10, separated by ";");
''' cssfoption.txt: UtLiabOb|UtLiabSo.
''' </summary>
Public Module Vendors

    ''' <summary>F26: data dist n2 + vendor n6 → 03 with the VENDOR record, 04 without a record.</summary>
    <Request("GLD", "GLD", "50", "21")>
    Public Function Vendor(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(8)
        SyncLock DataStore.Lock
            Dim row = FindVendor(data.Substring(0, 2), data.Substring(2, 6))
            If row Is Nothing Then Return {Reply(req, "04", "Vendor " & data.Substring(2, 6) & " not found")}
            Dim v As New GLDSYS.VENDOR With {
                .No = row("No"), .Name = row("Name"), .Addr1 = row("Addr1"), .Addr2 = row("Addr2"), .Addr3 = row("Addr3"),
                .City = row("City"), .State = row("State"), .Zip = row("Zip"), .Rname = row("Rname"), .Raddr1 = row("Raddr1"),
                .Raddr2 = row("Raddr2"), .Raddr3 = row("Raddr3"), .Rcity = row("Rcity"), .Rstate = row("Rstate"), .Rzip = row("Rzip"),
                .MsgFlag = row("MsgFlag"), .UTOb1 = row("UTOb1"), .UTSo1 = row("UTSo1"), .UTOb2 = row("UTOb2"), .UTSo2 = row("UTSo2")}
            v.UTaxRate(0) = Val(row("UTaxRate1"))
            v.UTaxRate(1) = Val(row("UTaxRate2"))
            Return {Reply(req, "03", "", v.AsString(conn.ServerDataType))}
        End SyncLock
    End Function

    ''' <summary>
    ''' F28: data dist n2 + vendor n6 + address number n2 (blank = all) → 03 with 282-character
    ''' records, 04 when the vendor has none.
    ''' </summary>
    <Request("GLD", "GLD", "50", "04")>
    Public Function AdditionalAddresses(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(10)
        Dim addrNo As String = data.Substring(8, 2).Trim()
        Return RowsReply(req, "vendoraddresses", Function(x) x("DiNo") = Xds.Dist2(data.Substring(0, 2)) AndAlso x("VeNo") = data.Substring(2, 6) AndAlso (addrNo = "" OrElse x("AddrNo") = addrNo),
                         Function(r) r("DiNo") & r("VeNo") & r("AddrNo") & Fixed(r("Name"), 30) & Fixed(r("Addr1"), 30) & Fixed(r("Addr2"), 30) & Fixed(r("Addr3"), 30) &
                                     Fixed(r("City"), 18) & Fixed(r("State"), 2) & Fixed(r("Zip"), 10) & Fixed(r("Comment"), 50) & Fixed(r("Type"), 2) & Space(50) &
                                     Space(8) & Space(4) & "00000000",
                         "No additional addresses")
    End Function

    ''' <summary>
    ''' F27: data dist n2 + year n2 → 00 with the 407-character option text (district, year,
    ''' security flags a31, 1099 codes a18, default message a30, 10 messages a30, a24); 04 when none.
    ''' </summary>
    <Request("GLD", "GLD", "52", "11")>
    Public Function HoldMessages(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(4)
        SyncLock DataStore.Lock
            Dim row = DataStore.Table("holdmessages").FirstOrDefault(Function(r) r("DiNo") = Xds.Dist2(data.Substring(0, 2)) AndAlso r("YrNo") = data.Substring(2, 2))
            If row Is Nothing Then Return {Reply(req, "04", "No vendor hold messages for district " & data.Substring(0, 2))}
            Dim info As String = row("DiNo") & row("YrNo") & Fixed(row("Security"), 31) & Fixed(row("Codes1099"), 18) & Fixed(row("DefaultMessage"), 30) &
                String.Concat(row("Messages").Split(";"c).Concat(Enumerable.Repeat("", 10)).Take(10).Select(Function(m) Fixed(m, 30))) & Space(24)
            Return {Reply(req, "00", info)}
        End SyncLock
    End Function

    ''' <summary>
    ''' F29: data dist n2 + year n2 + record type a2 + account class a50 + flag → 03 when the
    ''' account class is stored and active for the district and year, 04 with the reason.
    ''' </summary>
    <Request("GLD", "AP", "10", "06")>
    Public Function ValidateAccountClass(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(57)
        Dim dist As String = Xds.Dist2(data.Substring(0, 2))
        Dim yr As String = data.Substring(2, 2)
        Dim acct As String = data.Substring(6, 50).Trim()
        SyncLock DataStore.Lock
            Dim row = DataStore.Table("acctclasses").FirstOrDefault(Function(r) r("DiNo") = dist AndAlso r("YrNo") = yr AndAlso r("AcctClass") = acct)
            If row Is Nothing Then Return {Reply(req, "04", "Account class " & acct & " does not exist in district " & dist & " year " & yr)}
            If row("Status") <> "A" Then Return {Reply(req, "04", "Account class " & acct & " is inactive")}
        End SyncLock
        Return {Reply(req, "03", "")}
    End Function

    ''' <summary>F30: no data → 03 with the CSSF_OPTION record (use-tax liability object/sub-object), 04 when none.</summary>
    <Request("GLD", "AP", "10", "03")>
    Public Function CssfOption(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        SyncLock DataStore.Lock
            Dim row = DataStore.Table("cssfoption").FirstOrDefault()
            If row Is Nothing Then Return {Reply(req, "04", "No CSSF option")}
            Return {Reply(req, "03", "", New GLDSYS.CSSF_OPTION With {.UtLiabOb = row("UtLiabOb"), .UtLiabSo = row("UtLiabSo")}.AsString(conn.ServerDataType))}
        End SyncLock
    End Function

    ''' <summary>
    ''' The warrantaddr cells (VeAddrNo … VeZip) of a warrant paid to a vendor: address "00" is the
    ''' vendor's remit address (its main address when it has none), any other number one of its
    ''' additional addresses. Nothing when the vendor or the address is not stored. Call under
    ''' DataStore.Lock.
    ''' </summary>
    Public Function WarrantAddress(dist As String, vendorNo As String, addrNo As String) As Dictionary(Of String, String)
        Dim v = FindVendor(dist, vendorNo)
        If v Is Nothing Then Return Nothing
        Dim a As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {{"VeAddrNo", addrNo}}
        If addrNo = "00" Then
            Dim prefix As String = If(Trim(v("Raddr1")) <> "", "R", "")
            For Each c As String In {"Addr1", "Addr2", "Addr3", "City", "State", "Zip"}
                a("Ve" & c) = v(prefix & c)
            Next
        Else
            Dim r = DataStore.Table("vendoraddresses").FirstOrDefault(Function(x) x("DiNo") = v("DiNo") AndAlso x("VeNo") = v("No") AndAlso x("AddrNo") = addrNo)
            If r Is Nothing Then Return Nothing
            For Each c As String In {"Addr1", "Addr2", "Addr3", "City", "State", "Zip"}
                a("Ve" & c) = r(c)
            Next
        End If
        Return a
    End Function

    ''' <summary>The vendors row of a district and vendor number (zero-filled to 6), or Nothing.</summary>
    Private Function FindVendor(dist As String, vendorNo As String) As Dictionary(Of String, String)
        Dim no As String = Trim(vendorNo).PadLeft(6, "0"c)
        Return DataStore.Table("vendors").FirstOrDefault(Function(r) r("DiNo") = Xds.Dist2(dist) AndAlso r("No") = no)
    End Function

End Module
