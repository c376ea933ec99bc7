' Stand-in for the finance server's report job submission (PROTOCOL.md F32 GLD/WARR 11/00): the
' request is checked and queued as a numbered job; the batch scheduler that would run it is not rebuilt.

''' <summary>
''' Report requests of WAR303 … WAR920. Every request record starts dist n3 + FY4 + site a4 +
''' stream file a30 ("WARnnnST.!PJSCH.!PACT", whose first six characters name the report); the
''' report's own fields follow (see <see cref="Layouts"/>). A request whose district/year is on
''' file and whose date ranges are in order is queued: replies 01, the job script lines (02, one
''' reply per 72-character line) and 03 with the job number. Anything else gets 04 with the reason.
''' </summary>
Public Module Reports

    ''' <summary>A queued job: its number, report, user and the script it would run.</summary>
    Public Class ReportJob
        Public Number As Integer
        Public RepName As String
        Public UserName As String
        Public Script As List(Of String)
    End Class

    ''' <summary>Script lines are cut at this width by the client (MPE servers).</summary>
    Private Const LINE_LEN As Integer = 72

    Private ReadOnly _jobs As New List(Of ReportJob)
    Private _lastJobNumber As Integer = 1000

    ''' <summary>
    ''' Each report's fields after the common header, in record order: "name:width", ":D" marks an
    ''' MMDDYY date. Date pairs named xxxFROM/xxxTO must be in order.
    ''' </summary>
    Private ReadOnly Layouts As New Dictionary(Of String, String()) From {
        {"WAR303", {"OUTSTANDING-DATE:6:D", "WARRANT-TYPE:1"}},
        {"WAR400", {"TITLE:30", "ENTEREDFROM:6:D", "ENTEREDTO:6:D", "PAIDFROM:6:D", "PAIDTO:6:D", "WARRANTFROM:8", "WARRANTTO:8", "DIST-TOTALS:1", "SORT-BY-FUND:1"}},
        {"WAR410", {"DIST-TOTALS:1", "SELECT-BY:1", "DATEFROM:6:D", "DATETO:6:D"}},
        {"WAR420", {"TITLE:30", "DIST-TOTALS:1", "SORT-BY-FUND:1", "DATEFROM:6:D", "DATETO:6:D"}},
        {"WAR500", {"DIST-TOTALS:1", "SELECT-BY:1", "DATEFROM:6:D", "DATETO:6:D"}},
        {"WAR510", {"DIST-TOTALS:1", "SELECT-BY:1", "DATEFROM:6:D", "DATETO:6:D"}},
        {"WAR910", PayAccountingFields()},
        {"WAR911", {"TITLE:30", "SORT-BY:1", "CANCELLEDFROM:6:D", "CANCELLEDTO:6:D"}},
        {"WAR920", PayAccountingFields().Concat({"HISTORY-FILE:17", "REDEEMED-POSTING-DATE:6:D"}).ToArray()}}

    Private ReadOnly Titles As New Dictionary(Of String, String) From {
        {"WAR303", "Outstanding Warrant Report"}, {"WAR400", "APY Hand Warrant Register"},
        {"WAR410", "APY Cancelled Warrant Register"}, {"WAR420", "APY Warrant Register"},
        {"WAR500", "PAY Hand Warrant Register"}, {"WAR510", "PAY Canceled Warrant Register"},
        {"WAR910", "PAY Warrant Accounting Report"}, {"WAR911", "PAY Cancelled Warrant Accounting Report"},
        {"WAR920", "PAY Auto-Redeem / Delete Data"}}

    ''' <summary>WAR910's fields (WAR920 adds two).</summary>
    Private Function PayAccountingFields() As String()
        Dim fields As New List(Of String) From {"TITLE:30", "SORT-BY:1", "ISSUEDFROM:6:D", "ISSUEDTO:6:D", "SELECT-BY:1", "DD-PREFIX:2", "DD-RANGEFROM:8", "DD-RANGETO:8"}
        For i As Integer = 1 To 12 : fields.Add("WARRANT" & i & ":8") : Next
        For i As Integer = 1 To 12 : fields.Add("SSN" & i & ":9") : Next
        Return fields.ToArray()
    End Function

    ''' <summary>The jobs queued since the server started, oldest first.</summary>
    Public Function QueuedJobs() As List(Of ReportJob)
        SyncLock _jobs
            Return New List(Of ReportJob)(_jobs)
        End SyncLock
    End Function

    ''' <summary>F32: check, queue and number the report job.</summary>
    <Request("GLD", "WARR", "11", "00")>
    Public Function SubmitReport(req As ServerRequest, conn As Connection) As IEnumerable(Of ServerReply)
        Dim data As String = If(req.Message, "").PadRight(41)
        Dim dist As String = data.Substring(0, 3)
        Dim fy As String = data.Substring(3, 4)
        Dim stream As String = Trim(data.Substring(11, 30))
        Dim repName As String = If(stream.Length >= 6, stream.Substring(0, 6), stream)
        If Not Layouts.ContainsKey(repName) Then Return {Reply(req, "04", "Unknown report " & repName)}

        Dim known As Boolean
        SyncLock DataStore.Lock
            known = DataStore.Table("districts").Any(Function(r) r("No") = Xds.Dist2(dist) AndAlso r("YrNo") = Xds.Yr2(fy))
        End SyncLock
        If Not known Then Return {Reply(req, "04", "District " & dist & " / FY " & fy & " is not on file")}

        ' Cut the report's fields out of the record; dates are checked and pairs kept in order.
        Dim values As New List(Of KeyValuePair(Of String, String))
        Dim fromDates As New Dictionary(Of String, Date)
        Dim pos As Integer = 41
        data = data.PadRight(4000)
        For Each spec As String In Layouts(repName)
            Dim parts As String() = spec.Split(":"c)
            Dim value As String = data.Substring(pos, CInt(parts(1)))
            pos += CInt(parts(1))
            values.Add(New KeyValuePair(Of String, String)(parts(0), value))
            If parts.Length < 3 OrElse Trim(value) = "" Then Continue For
            Dim d As Date
            If Not Date.TryParseExact(value, "MMddyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                Return {Reply(req, "04", parts(0) & " " & value & " is not a valid date")}
            End If
            If parts(0).EndsWith("FROM") Then fromDates(parts(0).Substring(0, parts(0).Length - 4)) = d
            If parts(0).EndsWith("TO") Then
                Dim range As String = parts(0).Substring(0, parts(0).Length - 2)
                If fromDates.ContainsKey(range) AndAlso fromDates(range) > d Then
                    Return {Reply(req, "04", range & " range is reversed: " & fromDates(range).ToString("MM/dd/yy") & " is after " & d.ToString("MM/dd/yy"))}
                End If
            End If
        Next

        Dim job As New ReportJob With {.RepName = repName, .UserName = conn.UserName}
        SyncLock _jobs
            _lastJobNumber += 1
            job.Number = _lastJobNumber
            job.Script = BuildScript(job, dist, fy, data.Substring(7, 4), stream, values)
            _jobs.Add(job)
        End SyncLock

        Dim replies As New List(Of ServerReply) From {Reply(req, "01", "Request received")}
        For Each line As String In job.Script
            replies.Add(Reply(req, "02", line.PadRight(LINE_LEN).Substring(0, LINE_LEN)))
        Next
        replies.Add(Reply(req, "03", job.Number.ToString()))
        Return replies
    End Function

    ''' <summary>The job script: the common parameters, then each report field (a blank one as its spaces).</summary>
    Private Function BuildScript(job As ReportJob, dist As String, fy As String, site As String, stream As String, values As List(Of KeyValuePair(Of String, String))) As List(Of String)
        Dim script As New List(Of String) From {
            "!JOB " & job.RepName & "," & If(job.UserName, "") & ".QFINANCE;JOBQ=JOBWAR  #J" & job.Number,
            "!COMMENT " & Titles(job.RepName),
            "!SETVAR DIST """ & dist & """",
            "!SETVAR FY """ & fy & """",
            "!SETVAR SITE """ & site & """"}
        For Each kv In values
            script.Add("!SETVAR " & kv.Key & " """ & If(Trim(kv.Value) = "", kv.Value, Trim(kv.Value)) & """")
        Next
        script.Add("!STREAM " & stream)
        script.Add("!RUN " & job.RepName & ".PUB.QFINANCE")
        script.Add("!EOJ")
        Return script
    End Function

End Module
