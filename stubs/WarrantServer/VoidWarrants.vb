' Stand-in for the finance server's void requests of the void screen WRVOID (PROTOCOL.md F11 void a
' warrant range and F12 verify it, both GLD/WARR 06/00), answered from the warrants table.

''' <summary>
''' No district is sent with these requests: warrant numbers are checked over the whole fiscal year
''' (every district and type), and voided numbers are stored in district "00" without a type, where
''' the warrant searches of district 00 (status V) find them.
''' </summary>
Public Module VoidWarrants

    ''' <summary>
    ''' Data FY4 + from n8 + to n8 + void date MMDDYY (6 spaces when verifying) + flag: "V" = verify
    ''' (03 = no warrant of the range exists, 04 = the numbers found); "U" = void (04 with the reason
    ''' when verify would refuse the range or the void date is outside the fiscal year, else each
    ''' number becomes a voided warrant and 03).
    ''' </summary>
    <Request("GLD", "WARR", "06", "00")>
    Public Function VoidOrVerify(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(27)
        Dim fy As String = Xds.Yr2(data.Substring(0, 4))
        Dim noFrom As String = data.Substring(4, 8)
        Dim noTo As String = data.Substring(12, 8)
        Dim voidDate As String = data.Substring(20, 6)
        SyncLock DataStore.Lock
            Dim warrants = DataStore.Table("warrants")
            Dim used As List(Of String) = warrants.Where(Function(r) r("YrNo") = fy AndAlso r("No") >= noFrom AndAlso r("No") <= noTo).
                Select(Function(r) r("No")).Distinct().OrderBy(Function(n) n).ToList()
            If used.Count > 0 Then
                Return {Reply(req, "04", "Warrant(s) " & String.Join(", ", used) & " already exist in fiscal year " & fy)}
            End If
            If data.Substring(26, 1) <> "U" Then Return {Reply(req, "03", "")}

            ' MMDDYY → CCYYMMDD
            Dim stamp As String = "20" & voidDate.Substring(4, 2) & voidDate.Substring(0, 4)
            Dim fiscal = ApWarrants.FiscalYear(fy)
            If fiscal Is Nothing OrElse stamp < fiscal("Start") OrElse stamp > fiscal("End") Then
                Return {Reply(req, "04", "Void date " & voidDate & " is not in fiscal year " & fy)}
            End If
            Dim columns As IEnumerable(Of String) = If(warrants.Count > 0, warrants(0).Keys.ToList(), New List(Of String))
            For no As Integer = CInt(noFrom) To CInt(noTo)
                Dim row As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For Each c As String In columns
                    row(c) = ""
                Next
                row("Type") = ""
                row("Hand") = "N"
                row("DiNo") = "00"
                row("YrNo") = fy
                row("No") = no.ToString("00000000")
                row("Status") = "V"
                row("DateStamp") = stamp
                row("Desc") = "VOIDED"
                row("VeNo") = "000000"
                row("Amount") = "0.00"
                warrants.Add(row)
            Next
            Return {Reply(req, "03", (CInt(noTo) - CInt(noFrom) + 1) & " warrant(s) voided")}
        End SyncLock
    End Function

End Module
