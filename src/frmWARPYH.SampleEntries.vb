' Looks up the M_TRANS_CTL record for a year and month, and fills the entry fields with sample
' data. GetMTRANSCTL raises the search flags, attaches MTransCtlDataRcvd to the completion event,
' starts the request and then pumps UI messages until the handler clears both flags. The handler
' detaches itself and copies the requested record into _MTransCtlRec. StartProgress and
' CloseProgress drive a marquee status bar, which tmrCloseProgress hides a tick later. Two button
' handlers load fixed values into the entry controls and press the add buttons to create sample
' rows.
Imports TELTANORSystem.TELTANORNetBase.CoreRoutines
Imports TELTANORSystem.QSSNET_GUI_Formatting
Imports TELTANORSystem.TELTANORNetBase

Partial Public Class frmWARPYH
    Inherits System.Windows.Forms.Form
    Implements IDataForm

    ''' <summary>
    ''' Returns False for a missing or 3-digit year, when a search is already running, or when
    ''' starting the request throws. Otherwise it returns True once the wait ends, even if the
    ''' handler could not read a record.
    ''' </summary>
    Private Function GetMTRANSCTL(yr As String, mo As String) As Boolean
        ' The record is replaced with an empty instance before validation, so any failed or unread
        ' lookup leaves an empty record rather than the previous result.
        _MTransCtlRec = New TELTANORSystem.Databases.RETSYS.M_TRANS_CTL

        ' Validate selection information
        Dim lMTransCtlSearchParams As New MTransCtl.MTransCtlSearchParms
        ' The length is taken after trimming. Lengths above 4 match no Case, so Year stays unset
        ' and the search still goes ahead.
        Select Case Trim(yr).Length
            Case 0
                DisplayStatus("Year and Month are required for search")
                Return False
            Case 1, 2
                ' One- or two-digit years are padded to two characters with the '0' fill
                ' character, then expanded by getFullYear.
                lMTransCtlSearchParams.Year = getFullYear(GetFixedLengthString(Trim(yr), 2, "0"c, False))
            Case 3
                DisplayStatus("Year should be 1, 2, or 4 digits")
                Return False
            Case 4
                lMTransCtlSearchParams.Year = Trim(yr)
        End Select
        ' The month is only trimmed, not validated, so an empty month is passed through.
        lMTransCtlSearchParams.Month = Trim(mo)
        lMTransCtlSearchParams.RetirementSystem = MTransCtl.eRetirementSystem.STRS
        ' The busy check comes before SearchParms is assigned, so a search in progress keeps its
        ' parameters.
        If _IsSearching Or _IsProcessing Then Return False

        _MTransCtl.SearchParms = lMTransCtlSearchParams
        Try
            ' The handler is attached before GetRecords is called, so a completion raised during
            ' that call is not missed.
            AddHandler _MTransCtl.NotifyGetRecordsDone, AddressOf MTransCtlDataRcvd
            _IsSearching = True
            _IsProcessing = False
            StartProgress()
            _MTransCtl.GetRecords(EntryPoint._HRSocketProxy)
            ' DoEvents lets the completion event and UI messages run while this method blocks. The
            ' loop exits once MTransCtlDataRcvd has cleared both flags.
            While _IsSearching Or _IsProcessing
                Windows.Forms.Application.DoEvents()
            End While
        Catch ex As Exception
            ' Detaching the handler stops a late completion from firing, and clearing the flags
            ' keeps the next call from being rejected as busy.
            RemoveHandler _MTransCtl.NotifyGetRecordsDone, AddressOf MTransCtlDataRcvd
            _IsSearching = False
            _IsProcessing = False
            tspStatus.Visible = False
            CloseProgress(False)
            Return False
        End Try
        CloseProgress()
        Return True
    End Function

    ''' <summary>
    ''' _IsProcessing is raised before _IsSearching is cleared, so the wait loop never sees both
    ''' flags False until the record copy is finished.
    ''' </summary>
    Private Sub MTransCtlDataRcvd()
        RemoveHandler _MTransCtl.NotifyGetRecordsDone, AddressOf MTransCtlDataRcvd
        _IsProcessing = True
        _IsSearching = False
        ' The empty Catch keeps the empty record if reading Requested_MTransCtl fails, and still
        ' clears _IsProcessing so the wait ends.
        Try
            _MTransCtlRec = _MTransCtl.Requested_MTransCtl
        Catch
        End Try
        _IsProcessing = False
    End Sub

    Private Sub StartProgress()
        ' Resetting to Blocks with value 0 before switching to Marquee restarts the bar from
        ' empty.
        tspStatus.Style = ProgressBarStyle.Blocks
        tspStatus.Value = 0
        tspStatus.Style = ProgressBarStyle.Marquee
        tspStatus.Visible = True
    End Sub

    ''' <summary>
    ''' Does nothing if the bar is already hidden. Peg fills it to 100 first, and the timer hides it
    ''' later, so a full bar shows briefly on success.
    ''' </summary>
    Private Sub CloseProgress(Optional ByVal Peg As Boolean = True)
        If tspStatus.Visible Then
            tspStatus.Style = ProgressBarStyle.Blocks
            If Peg Then tspStatus.Value = 100
            tmrCloseProgress.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The timer disables itself, so it acts as a one-shot hide.
    ''' </summary>
    Private Sub tmrCloseProgress_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCloseProgress.Tick
        tspStatus.Visible = False
        tmrCloseProgress.Enabled = False
    End Sub

    ''' <summary>
    ''' Each block overwrites every entry field, including blanking the service dates, before
    ''' btnAddEntry.PerformClick runs the add handler. This makes two earnings entries with no
    ''' values carried over from the first.
    ''' </summary>
    Private Sub btnAddSamplesFA_Click(sender As Object, e As EventArgs) Handles btnAddSamplesFA.Click
        qacFinancialAccounts.ClipText = "01000000000000000000010000000"
        qmbRate.FormattedValue = "1000.00"
        qcbRT.SelectedValue = "L"
        qmbUnits.FormattedValue = "1.00"
        ' Combo values carry trailing spaces, such as "ADV " and "AMR   ", and are assigned
        ' exactly as written.
        qcbPayType.SelectedValue = "ADV "
        qcbStDed.SelectedValue = "AMR   "
        qcbSUI.SelectedValue = "1"
        qcbPSch.SelectedValue = "BEN12 "
        qmbRetBase.FormattedValue = "500.00"
        qtbAC.Text = "00"
        qtbPC.Text = "00"
        qtbCC.Text = "00"
        qtbRptYr.Text = "97"
        qtbRptMo.Text = "04"
        qtbSvcBegin.Text = ""
        qtbSvcEnd.Text = ""
        qtbWSch.Text = "0000"
        qtbTwin.Text = "N"
        btnAddEntry.PerformClick()

        qacFinancialAccounts.ClipText = "01000000000000000000011000000"
        qmbRate.FormattedValue = "35.00"
        qcbRT.SelectedValue = "H"
        qmbUnits.FormattedValue = "20.00"
        qcbPayType.SelectedValue = "ADV "
        qcbStDed.SelectedValue = "AMR   "
        qcbSUI.SelectedValue = "2"
        qcbPSch.SelectedValue = "BEN12 "
        qmbRetBase.FormattedValue = "150.00"
        qtbAC.Text = "00"
        qtbPC.Text = "00"
        qtbCC.Text = "00"
        qtbRptYr.Text = "97"
        qtbRptMo.Text = "04"
        qtbSvcBegin.Text = ""
        qtbSvcEnd.Text = ""
        qtbWSch.Text = "0000"
        qtbTwin.Text = "N"
        btnAddEntry.PerformClick()
    End Sub
    ''' <summary>
    ''' Adds fifteen voluntary deduction rows, each set of code, EE amount, ER amount and subject
    ''' flag followed by btnAddEntryVD.PerformClick.
    ''' </summary>
    Private Sub btnAddSamplesVD_Click(sender As Object, e As EventArgs) Handles btnAddSamplesVD.Click
        qcbVolDed.SelectedValue = "0005"
        qmbEE1.FormattedValue = "5.00"
        qmbER1.FormattedValue = "0.00"
        qcbSubjVD.SelectedValue = "0"
        btnAddEntryVD.PerformClick()
        qcbVolDed.SelectedValue = "0230"
        qmbEE1.FormattedValue = "2.30"
        qmbER1.FormattedValue = "2.30"
        qcbSubjVD.SelectedValue = "1"
        btnAddEntryVD.PerformClick()
        qcbVolDed.SelectedValue = "8431"
        qmbEE1.FormattedValue = "84.31"
        qmbER1.FormattedValue = "0.00"
        qcbSubjVD.SelectedValue = "1"
        btnAddEntryVD.PerformClick()
        qcbVolDed.SelectedValue = "9005"
        qmbEE1.FormattedValue = "90.05"
        qmbER1.FormattedValue = "0.00"
        qcbSubjVD.SelectedValue = "0"
        btnAddEntryVD.PerformClick()
        qcbVolDed.SelectedValue = "8300"
        qmbEE1.FormattedValue = "83.00"
        qmbER1.FormattedValue = "0.00"
        qcbSubjVD.SelectedValue = "0"
        btnAddEntryVD.PerformClick()
        qcbVolDed.SelectedValue = "8310"
        qmbEE1.FormattedValue = "83.10"
        qmbER1.FormattedValue = ".00"
        qcbSubjVD.SelectedValue = "0"
        btnAddEntryVD.PerformClick()
        qcbVolDed.SelectedValue = "8320"
        qmbEE1.FormattedValue = "83.20"
        qmbER1.FormattedValue = "0.00"
        qcbSubjVD.SelectedValue = "1"
        btnAddEntryVD.PerformClick()
        qcbVolDed.SelectedValue = "8325"
        qmbEE1.FormattedValue = "83.25"
        qmbER1.FormattedValue = "0.00"
        qcbSubjVD.SelectedValue = "1"
        btnAddEntryVD.PerformClick()
        qcbVolDed.SelectedValue = "8335"
        qmbEE1.FormattedValue = "83.35"
        qmbER1.FormattedValue = "105.00"
        qcbSubjVD.SelectedValue = "0"
        btnAddEntryVD.PerformClick()
        qcbVolDed.SelectedValue = "8345"
        qmbEE1.FormattedValue = "83.45"
        qmbER1.FormattedValue = "45.00"
        qcbSubjVD.SelectedValue = "0"
        btnAddEntryVD.PerformClick()
        qcbVolDed.SelectedValue = "8112"
        qmbEE1.FormattedValue = "81.12"
        qmbER1.FormattedValue = "0.00"
        qcbSubjVD.SelectedValue = "0"
        btnAddEntryVD.PerformClick()
        qcbVolDed.SelectedValue = "8200"
        qmbEE1.FormattedValue = "82.00"
        qmbER1.FormattedValue = "82.00"
        qcbSubjVD.SelectedValue = "0"
        btnAddEntryVD.PerformClick()
        qcbVolDed.SelectedValue = "8600"
        qmbEE1.FormattedValue = "0.86"
        qmbER1.FormattedValue = "0.00"
        qcbSubjVD.SelectedValue = "0"
        btnAddEntryVD.PerformClick()
        qcbVolDed.SelectedValue = "8700"
        qmbEE1.FormattedValue = "0.87"
        qmbER1.FormattedValue = "0.00"
        qcbSubjVD.SelectedValue = "0"
        btnAddEntryVD.PerformClick()
        qcbVolDed.SelectedValue = "8900"
        qmbEE1.FormattedValue = "0.89"
        qmbER1.FormattedValue = "0.89"
        qcbSubjVD.SelectedValue = "0"
        btnAddEntryVD.PerformClick()
    End Sub

End Class
