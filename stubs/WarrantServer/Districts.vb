' Stand-in for the finance server's GLDSYS district look-ups (PROTOCOL.md F18 GLD/WARR 10/05 and
' F19 GLD/GLD 04/06), answered from data/districts.txt.
Imports TELTANORSystem.Databases

''' <summary>
''' districts.txt: No|YrNo|GlDiNo|Name|AcctTitle|ObjectLoc|Fields, where Fields lists the
''' account-class fields in order as FieldId:Length:Delimiter:Type separated by ";" (FieldId names a
''' row of fieldmaster.txt; Type N = numeric). Start positions, field count and account-class
''' length follow from the list.
''' </summary>
Public Module Districts

    ''' <summary>F18: every district/year, each record dist a3 + FY a4 + DISTRICT; 04 when there are none.</summary>
    <Request("GLD", "WARR", "10", "05")>
    Public Function AllDistricts(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Return RowsReply(req, "districts", Function(row) True,
                         Function(row) row("No").PadLeft(3, "0"c) & FullYear(row("YrNo")) & BuildDistrict(row).AsString(conn.ServerDataType),
                         "No district records")
    End Function

    ''' <summary>F19: data dist n3 + FY4; 03 with the bare DISTRICT record, 04 when it is not stored.</summary>
    <Request("GLD", "GLD", "04", "06")>
    Public Function OneDistrict(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(7)
        Dim dist As String = Xds.Dist2(data.Substring(0, 3))
        Dim fy As String = Xds.Yr2(data.Substring(3, 4))
        SyncLock DataStore.Lock
            Dim row = DataStore.Table("districts").FirstOrDefault(Function(r) r("No") = dist AndAlso r("YrNo") = fy)
            If row Is Nothing Then Return {Reply(req, "04", "The selected Dist/FY information is not available")}
            Return {Reply(req, "03", "", BuildDistrict(row).AsString(conn.ServerDataType))}
        End SyncLock
    End Function

    ''' <summary>"26" → "2026" ("50".."99" → 19xx).</summary>
    Public Function FullYear(yrNo As String) As String
        Dim y As Integer = CInt(yrNo)
        Return If(y > 49, 1900 + y, 2000 + y).ToString()
    End Function

    ''' <summary>The DISTRICT record of a districts.txt row.</summary>
    Public Function BuildDistrict(row As Dictionary(Of String, String)) As GLDSYS.DISTRICT
        Dim d As New GLDSYS.DISTRICT()
        d.No = row("No")
        d.YrNo = row("YrNo")
        d.GlDiNo = row("GlDiNo")
        d.Name = row("Name")
        d.AcctTitle = row("AcctTitle")
        d.ObjectLoc = CInt(row("ObjectLoc"))
        Dim fields As String() = row("Fields").Split(";"c)
        Dim start As Integer = 1
        For i As Integer = 0 To fields.Length - 1
            Dim spec As String() = fields(i).Split(":"c)
            d.AcFieldId(i) = spec(0)
            d.AcFieldLen(i) = CInt(spec(1))
            d.AcFieldDelim(i) = spec(2)
            d.AcFieldType(i) = spec(3)
            d.AcFieldStart(i) = start
            start += CInt(spec(1))
        Next
        d.AcNoFields = fields.Length
        d.AcctclassLen = start - 1
        Return d
    End Function

End Module
