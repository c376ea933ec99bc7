' Stand-in for the finance server's warrant document store (PROTOCOL.md F21-F24 GL01/WARR 12/01,
' 12/02 and 12/03), answered from data/documents.txt and the files in data/documents/.
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' documents.txt: Type|DiNo|VeNo|Ssn|WarrantNo|DocumentId|DocDate|Description|FileType|UploadDate|File|
''' ViewedCount|RemoteUserId|DateLastViewed|TimeLastViewed. APY documents are keyed by district, vendor
''' and warrant, PAY documents by district, employee SSN and warrant. A field sent as zeros (district
''' 000, vendor, SSN, warrant, dates) does not narrow the search.
''' </summary>
Public Module Documents

    ''' <summary>F21: district n3 + SSN n9 + warrant n8 + from n8 + to n8 + rfu a20.</summary>
    <Request("GL01", "WARR", "12", "01")>
    Public Function PayList(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim d As String = If(req.Message, "").PadRight(36, "0"c)
        Return List(req, "PAY", "Ssn", d.Substring(0, 3), d.Substring(3, 9), d.Substring(12, 8), d.Substring(20, 8), d.Substring(28, 8))
    End Function

    ''' <summary>F22: district n3 + vendor n6 + warrant n8 + from n8 + to n8 + rfu a20.</summary>
    <Request("GL01", "WARR", "12", "02")>
    Public Function ApyList(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim d As String = If(req.Message, "").PadRight(33, "0"c)
        Return List(req, "APY", "VeNo", d.Substring(0, 3), d.Substring(3, 6), d.Substring(9, 8), d.Substring(17, 8), d.Substring(25, 8))
    End Function

    ''' <summary>
    ''' F23/F24 by data length: 29 = PAY (district n3 + document n9 + warrant n8 + SSN n9), else APY
    ''' (... + vendor n6). Answers 03 with one record fileType a4 + length n9 + the stored file's bytes,
    ''' and counts the view; 04 when no stored document matches.
    ''' </summary>
    <Request("GL01", "WARR", "12", "03")>
    Public Function Content(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "")
        Dim isPay As Boolean = data.Length = 29
        Dim d As String = data.PadRight(26, "0"c)
        Dim payee As String = d.Substring(20)
        Dim file As String
        Dim fileType As String
        SyncLock DataStore.Lock
            Dim row = DataStore.Table("documents").FirstOrDefault(
                Function(r) r("Type") = If(isPay, "PAY", "APY") AndAlso r("DocumentId") = d.Substring(3, 9) AndAlso
                            Matches(r, If(isPay, "Ssn", "VeNo"), d.Substring(0, 3), payee, d.Substring(12, 8)))
            If row Is Nothing Then Return {Reply(req, "04", "Error:  Document not found.")}
            file = Path.Combine(DataStore.Folder, "documents", row("File"))
            fileType = row("FileType")
            row("ViewedCount") = (CInt(Val(row("ViewedCount"))) + 1).ToString()
            row("RemoteUserId") = conn.UserName
            row("DateLastViewed") = Now.ToString("yyyyMMdd")
            row("TimeLastViewed") = Now.ToString("HH:mm")
        End SyncLock
        Dim contents As String = WireFrame.TextEncoding.GetString(IO.File.ReadAllBytes(file))
        Return {Reply(req, "03", "", fileType.PadRight(4).Substring(0, 4) & contents.Length.ToString("D9") & contents)}
    End Function

    ''' <summary>The 170-character list records of the matching documents, oldest first; 04 when none.</summary>
    Private Function List(req As ServerRequest, type As String, payeeColumn As String, dist As String, payee As String,
                          warrant As String, fromDate As String, toDate As String) As IEnumerable(Of ServerReply)
        Dim records As New List(Of String)
        SyncLock DataStore.Lock
            For Each r In DataStore.Table("documents").Where(Function(x) x("Type") = type).OrderBy(Function(x) x("DocDate") & x("WarrantNo"))
                If Not Matches(r, payeeColumn, dist, payee, warrant) Then Continue For
                If Not IsZero(fromDate) AndAlso String.CompareOrdinal(r("DocDate"), fromDate) < 0 Then Continue For
                If Not IsZero(toDate) AndAlso String.CompareOrdinal(r("DocDate"), toDate) > 0 Then Continue For
                records.Add(r("WarrantNo").PadLeft(8, "0"c) & r("DocumentId").PadLeft(9, "0"c) & ShowDate(r("DocDate")) &
                            Fixed(r("Description"), 60) & Fixed(r("FileType"), 4) & ShowDate(r("UploadDate")) &
                            CInt(Val(r("ViewedCount"))).ToString("D4") & Fixed(r("RemoteUserId"), 30) &
                            ShowDate(r("DateLastViewed")) & Fixed(r("TimeLastViewed"), 5) & Space(20))
            Next
        End SyncLock
        If records.Count = 0 Then Return {Reply(req, "04", "Error:  No Warrant Documents found for criteria selected.")}
        Return {Reply(req, "03", "", records)}
    End Function

    ''' <summary>District (000 = any), vendor/SSN and warrant (zeros = any) of a documents row.</summary>
    Private Function Matches(r As Dictionary(Of String, String), payeeColumn As String, dist As String, payee As String, warrant As String) As Boolean
        If Not IsZero(dist) AndAlso r("DiNo") <> Xds.Dist2(dist) Then Return False
        If Not IsZero(payee) AndAlso r(payeeColumn).PadLeft(payee.Length, "0"c) <> payee Then Return False
        If Not IsZero(warrant) AndAlso r("WarrantNo").PadLeft(8, "0"c) <> warrant Then Return False
        Return True
    End Function

    Private Function IsZero(value As String) As Boolean
        Return value.Trim("0"c, " "c) = ""
    End Function

    ''' <summary>yyyyMMdd → MM/dd/yyyy (a10); blank stays blank.</summary>
    Private Function ShowDate(value As String) As String
        If Trim(value) = "" Then Return Space(10)
        Return value.Substring(4, 2) & "/" & value.Substring(6, 2) & "/" & value.Substring(0, 4)
    End Function

End Module
