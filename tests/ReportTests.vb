Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms
Imports TELTANORSystem.TELTANORNetBase
Imports NORVELOR

''' <summary>
''' Report requests (F32 GLD/WARR 11/00) through ReportLauncher.RequestReport and the report forms,
''' the forms' own checks, and the report presets kept through the settings and LargeStringSaver.
''' </summary>
Public Class ReportTests

    ''' <summary>
    ''' As in the other test classes, this runs for each test but the server starts only once.
    ''' </summary>
    Public Sub New()
        TestServer.EnsureStarted()
    End Sub

    ''' <summary>The form's status line (its status strip manager's message panel).</summary>
    Private Shared Function StatusOf(form As VirtualReportForm) As String
        ' CObj makes the call late-bound, so SSManager is resolved on the runtime form type.
        Return CObj(form).SSManager.MessagePanel.Text
    End Function

    ''' <summary>Raises a control's Validating event, as leaving the field does.</summary>
    Private Shared Function Validate(control As Control) As Boolean
        Dim e As New CancelEventArgs()
        ' OnValidating is protected, so it is invoked by reflection. A handler that refuses the
        ' value sets e.Cancel.
        GetType(Control).GetMethod("OnValidating", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {e})
        Return Not e.Cancel
    End Function

    ''' <summary>Loads the user's settings as EntryPoint.main does and waits for them.</summary>
    Private Shared Sub LoadSettings()
        ' The flag is cleared first; otherwise a True left from an earlier load would end
        ' PumpUntil at once.
        EntryPoint.__SettingsReceived = False
        TELTANORStartup.GetSettings(TELTANORClass.UserName, "GLD", "NORVELOR", "GENERAL", Nothing, False, False)
        Assert.True(TestServer.PumpUntil(Function() EntryPoint.__SettingsReceived), "DoneGettingSettings never came")
    End Sub

    ''' <summary>
    ''' Both paid dates are ZERO_DATE. The warrant range "00001000" to "00002000" is already
    ''' zero-padded to 8.
    ''' </summary>
    Private Shared Function RequestWAR400(title As String, enteredFrom As Date, enteredTo As Date) As ReportLauncher.ReportRequestResponse
        ' As frmWAR400.SaveData builds it: logon district/year, warrant numbers space-padded to 8.
        Dim parms As New frmWAR400.WAR400RequestParms(TELTANORClass.UserDiNo, TELTANORClass.UserYear, title, True, False,
                                                      enteredFrom, enteredTo, TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE,
                                                      TELTANORSystem.GUI.Controls.TELTANORDateTimePicker.ZERO_DATE, "00001000", "00002000")
        ' The same "11", "00", "00" arguments are used for every report request in these tests.
        Return ReportLauncher.RequestReport(EntryPoint._MySocketProxy, parms, "11", "00", "00")
    End Function

    <Fact>
    Public Sub WAR400RequestIsQueuedWithANewJobNumberAndItsParametersInTheScript()
        Dim first = RequestWAR400("HAND WARRANTS NOVEMBER", #11/1/2026#, #11/30/2026#)
        Assert.True(first.IsOK, first.ToString())
        ' On success ToString embeds the job number the server assigned.
        Assert.Equal("Report request processed successfully. Job No: " & first.JobNumber, first.ToString())
        Dim script As String = first.JobScriptInfo.ToString()
        Assert.Contains("!JOB WAR400,CLERK.QFINANCE", script)
        ' District "05" is written as "005" and year "26" as "2026". Dates go as month, day and
        ' two-digit year with no separators.
        Assert.Contains("!SETVAR DIST ""005""", script)
        Assert.Contains("!SETVAR FY ""2026""", script)
        Assert.Contains("!SETVAR TITLE ""HAND WARRANTS NOVEMBER""", script)
        Assert.Contains("!SETVAR ENTEREDFROM ""110126""", script)
        Assert.Contains("!SETVAR ENTEREDTO ""113026""", script)
        Assert.Contains("!SETVAR WARRANTFROM ""00001000""", script)
        Assert.Contains("!SETVAR DIST-TOTALS ""Y""", script)

        Dim second = RequestWAR400("SECOND", #12/1/2026#, #12/1/2026#)
        Assert.True(second.IsOK)
        ' Job numbers are compared as integers: a later request gets a larger one. The second
        ' script must not carry the first title.
        Assert.True(CInt(second.JobNumber) > CInt(first.JobNumber))
        Assert.DoesNotContain("NOVEMBER", second.JobScriptInfo.ToString())
    End Sub

    <Fact>
    Public Sub WAR400FormSendsEmptyDateBoxesAsBlanks()
        ' A parent of Nothing and a request naming only the report are enough for a bare form.
        Using war400 As New frmWAR400(Nothing, New ReportRequest With {.RepName = "WAR400"})
            war400.qdtStartDate.Value = #11/1/2026#
            war400.qdtEndDate.Value = #11/30/2026#
            war400.qdtDatePaidFrom.ClearDate()
            war400.qdtDatePaidTo.ClearDate()
            Assert.True(war400.SaveData(), StatusOf(war400))
            Dim script As String = war400.CurrReportRequestResponse.JobScriptInfo.ToString()
            Assert.Contains("!SETVAR ENTEREDFROM ""110126""", script)
            ' A cleared date box is sent as six spaces, the width of a filled date.
            Assert.Contains("!SETVAR PAIDFROM ""      """, script)
            Assert.Contains("!SETVAR PAIDTO ""      """, script)
        End Using
    End Sub

    <Fact>
    Public Sub ServerRefusesAReversedRangeAndAnUnknownDistrict()
        Dim reversed = RequestWAR400("REVERSED", #11/30/2026#, #11/1/2026#)
        Assert.False(reversed.IsOK)
        ' The refusal reason appears in parentheses after the fixed prefix, and no script is
        ' returned.
        Assert.Equal("Report request failed. (ENTERED range is reversed: 11/30/26 is after 11/01/26)", reversed.ToString())
        Assert.Equal(0, reversed.JobScriptInfo.Length)

        Dim unknown As New frmWAR303.WAR303RequestParms("77", "26", #12/15/2026#, "3")
        Dim refused = ReportLauncher.RequestReport(EntryPoint._MySocketProxy, unknown, "11", "00", "00")
        Assert.False(refused.IsOK)
        ' ErrMsg holds the bare reason, unlike the wrapped ToString above. The unknown district
        ' "77" shows as "077".
        Assert.Equal("District 077 / FY 2026 is not on file", refused.ErrMsg)
    End Sub

    <Fact>
    Public Sub FormsRefuseMissingOrReversedDatesAndSendNothing()
        ' The queue count before and after proves that none of the refused saves sent a request.
        Dim jobsBefore As Integer = WarrantServer.Reports.QueuedJobs().Count
        Using war400 As New frmWAR400(Nothing, New ReportRequest With {.RepName = "WAR400"})
            war400.qdtStartDate.Value = #11/30/2026#
            war400.qdtEndDate.Value = #11/1/2026#
            ' SaveData runs the checks first and stops on the first failure, leaving the reason in
            ' the status line.
            Assert.False(war400.SaveData())
            Assert.Equal("'Date entered to' can't be less than 'Date entered from'", StatusOf(war400))
            ' A blank end date takes the start date; a blank warrant range covers every number.
            war400.qdtEndDate.ClearDate()
            war400.txtWarrantFrom.Text = ""
            war400.txtWarrantTo.Text = ""
            ' ValidateData also fills defaults. A blank end date becomes the start date, and a
            ' blank "to" warrant becomes eight nines.
            Assert.True(war400.ValidateData())
            Assert.Equal(#11/30/2026#, war400.qdtEndDate.DateOnScreen)
            Assert.Equal("99999999", war400.txtWarrantTo.Text)
        End Using
        Using war410 As New frmWAR410(Nothing, New ReportRequest With {.RepName = "WAR410"})
            war410.qdtStartDate.Value = #11/1/2026#
            war410.qdtEndDate.ClearDate()
            ' Unlike WAR400, WAR410 refuses a blank ending date instead of filling it in.
            Assert.False(war410.SaveData())
            Assert.Equal("Please enter the 'Ending date'", StatusOf(war410))
            war410.qdtEndDate.Value = #10/1/2026#
            Assert.False(war410.SaveData())
            Assert.Equal("'Ending date' can't be less than 'Starting date'", StatusOf(war410))
        End Using
        Assert.Equal(jobsBefore, WarrantServer.Reports.QueuedJobs().Count)
    End Sub

    <Fact>
    Public Sub PresetsSavedThroughSettingsAndLargeStringsAreReadBack()
        ' As at start: the settings are loaded (GetSettings names the product the saves go to).
        LoadSettings()
        ' The tests do not run EntryPoint.main, so the saver is created here when it is missing.
        If EntryPoint._MyLargeStringSaver Is Nothing Then EntryPoint._MyLargeStringSaver = New LargeStringSaver("GLD", "NORVELOR")
        Dim presets = WarrantPresets.DefaultWarrantPresets
        presets.WAR400.ReportTitle = "PRESET TITLE"
        presets.WAR400.DateEnteredStart = #10/1/2026#
        presets.WAR400.DatePaidStart = #10/2/2026#
        presets.WAR400.WarrantFrom = "00000042"
        presets.WAR910.ReportTitle = "PAY ACCOUNTING PRESET"
        presets.WAR910.SSN1 = "123456789"
        ' The ConvertToString snapshots are the fixed values the reloaded presets must match.
        Dim war400Saved As String = presets.WAR400.ConvertToString()
        Dim war910Saved As String = presets.WAR910.ConvertToString()
        presets.SavePresets()

        ' ClearPreset resets only the in-memory values. The dates go back to Date.MinValue, and
        ' WAR911's title becomes 30 spaces.
        presets.ClearPreset("WAR400")
        presets.ClearPreset("WAR910")
        Assert.NotEqual(war400Saved, presets.WAR400.ConvertToString())
        Assert.Equal(Date.MinValue, presets.WAR400.DatePaidStart)
        presets.WAR911.ReportTitle = "UNCLAIMED"
        presets.ClearPreset("WAR911")
        Assert.Equal(Space(30), presets.WAR911.ReportTitle)
        ' Reloading from the server shows the save reached it: the WAR400 setting equals its
        ' string form.
        LoadSettings()
        Assert.Equal(war400Saved, QSSXDSProxy.SettingValue("GENERAL", "WAR400", Nothing))
        ' GetPresets fills the object back from the reloaded settings and large strings.
        presets.GetPresets()

        Assert.Equal(war400Saved, presets.WAR400.ConvertToString())
        Assert.Equal(war910Saved, presets.WAR910.ConvertToString())
        Assert.Equal("PRESET TITLE", Trim(presets.WAR400.ReportTitle))
        Assert.Equal("123456789", presets.WAR910.SSN1)
    End Sub

    <Fact>
    Public Sub WAR920RequestCarriesHistoryFileAndPostingDate()
        Using war920 As New frmWAR920(Nothing, New ReportRequest With {.RepName = "WAR920"})
            war920.qtbReportTitle.Text = "AUTO REDEEM JUNE"
            ' SelectItemByTag picks the combo entry by its tag, not by its visible text.
            war920.qcbSortOption.SelectItemByTag("2")
            war920.qcbWarrantsToProcess.SelectItemByTag("1")
            war920.qdtStartDate.Value = #6/1/2026#
            war920.qdtEndDate.Value = #6/30/2026#
            war920.qtbSSN1.Text = "123-45-6789"
            war920.qtbHistoryFilename.Text = "HIST2026.DAT"
            war920.qdtRedeemedPostingDate.Value = #7/1/2026#
            Assert.True(war920.SaveData(), StatusOf(war920))
            Dim response = war920.CurrReportRequestResponse
            Assert.Equal("Report request processed successfully. Job No: " & response.JobNumber, StatusOf(war920))
            Dim script As String = response.JobScriptInfo.ToString()
            Assert.Contains("!JOB WAR920,CLERK.QFINANCE", script)
            Assert.Contains("!SETVAR HISTORY-FILE ""HIST2026.DAT""", script)
            Assert.Contains("!SETVAR REDEEMED-POSTING-DATE ""070126""", script)
            ' The SSN typed with dashes is sent as 9 bare digits. ISSUEDTO takes the end date.
            Assert.Contains("!SETVAR SSN1 ""123456789""", script)
            Assert.Contains("!SETVAR ISSUEDTO ""063026""", script)
        End Using
    End Sub

    <Fact>
    Public Sub PayAccountingFieldsCheckSsnPrefixAndHistoryFile()
        Using war910 As New frmWAR910(Nothing, New ReportRequest With {.RepName = "WAR910"})
            ' Eight digits are refused. Nine are accepted and rewritten in dashed form.
            war910.qtbSSN1.Text = "12345678"
            Assert.False(Validate(war910.qtbSSN1))
            Assert.Equal("SSN is incomplete", StatusOf(war910))
            war910.qtbSSN1.Text = "123456789"
            Assert.True(Validate(war910.qtbSSN1))
            Assert.Equal("123-45-6789", war910.qtbSSN1.Text)
            war910.qtbDDPrefix.Text = "4"
            Assert.False(Validate(war910.qtbDDPrefix))
            Assert.Equal("Direct deposit prefix incomplete", StatusOf(war910))
            ' A leading minus sign is refused as not numeric. The WAR920 check below refuses "1.5"
            ' too.
            war910.qtbWarrant2.Text = "-12"
            Assert.False(Validate(war910.qtbWarrant2))
            Assert.Equal("Warrant number must be numeric", StatusOf(war910))
        End Using
        Using war920 As New frmWAR920(Nothing, New ReportRequest With {.RepName = "WAR920"})
            war920.qcbSortOption.SelectItemByTag("1")
            war920.qcbWarrantsToProcess.SelectItemByTag("2")
            war920.qdtStartDate.Value = #6/1/2026#
            war920.qdtEndDate.Value = #6/30/2026#
            war920.qdtRedeemedPostingDate.Value = #7/1/2026#
            ' Two dots break the 8.8 rule, and so does a nine-character name before the dot. A
            ' blank name is refused with its own message.
            war920.qtbHistoryFilename.Text = "HIST.2026.DAT"
            Assert.False(war920.ValidateData())
            Assert.Equal("The history filename maximum length is 8.8", StatusOf(war920))
            war920.qtbHistoryFilename.Text = "HISTORY26.DAT"
            Assert.False(war920.ValidateData())
            war920.qtbHistoryFilename.Text = ""
            Assert.False(war920.ValidateData())
            Assert.Equal("Please enter the history filename", StatusOf(war920))
            war920.qtbHistoryFilename.Text = "HIST2026.DAT"
            Assert.True(war920.ValidateData())
            war920.qtbWarrant2.Text = "1.5"
            Assert.False(Validate(war920.qtbWarrant2))
        End Using
    End Sub

End Class
